Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiItemCertify
#Region " Update: Multi-Parameter Section "

  ''' <summary>
  ''' Full update of one record on a connection the caller has already opened and still owns. The
  ''' row count from ExecuteNonQuery is discarded, so an ID that matches no record completes without
  ''' error.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                               ByVal guidItemCertifyID As System.Guid, _
                               ByVal dtItemCertifyDate As System.Nullable(Of System.DateTime), _
                               ByVal strItemCertifyNote As String, _
                               ByVal decContactID As System.Nullable(Of Decimal), _
                               ByVal strItemNo As String, _
                               ByVal strItemCertifySerial As String, _
                               ByVal strItemCertifyStatus As String)

    ' Purpose:      Updates a record in the Data Source

    ' Accept:       Connection to the Database: scConnection
    '               ItemCertifyID: guidItemCertifyID
    '               ItemCertifyDate: dtItemCertifyDate
    '               ItemCertifyNote: strItemCertifyNote
    '               ContactID: decContactID
    '               ItemNo: strItemNo
    '               ItemCertifySerial: strItemCertifySerial
    '               ItemCertifyStatus: strItemCertifyStatus

    ' Return:       Nothing

    Try
      ' Setup the command string
      Dim strCommand As String = "UPDATE [iItemCertify] " & _
                                 "SET [ItemCertifyDate] = @ItemCertifyDate, " & _
                                 "[ItemCertifyNote] = @ItemCertifyNote, " & _
                                 "[ContactID] = @ContactID, " & _
                                 "[ItemNo] = @ItemNo, " & _
                                 "[ItemCertifySerial] = @ItemCertifySerial, " & _
                                 "[ItemCertifyStatus] = @ItemCertifyStatus " & _
                                 "WHERE [ItemCertifyID] = @ItemCertifyID"

      ' Open a command object using the command string and the connection that was passed in
      Using cmdToExecute As New SqlCommand(strCommand, scConnection)
        ' Set the parameters
        cmdToExecute.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID
        ' Every column is overwritten. Nothing, or a Nullable without a value, writes NULL rather
        ' than leaving the stored value unchanged, so callers must pass every current value they
        ' want to keep.
        If Not dtItemCertifyDate.HasValue Then
          cmdToExecute.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
        End If
        If strItemCertifyNote Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
        End If
        If Not decContactID.HasValue Then
          cmdToExecute.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
        End If
        If strItemNo Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
        End If
        If strItemCertifySerial Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
        End If
        If strItemCertifyStatus Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
        End If

        ' Execute the query
        cmdToExecute.ExecuteNonQuery()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.Update: Error updating record in table ""iItemCertify"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Partial update: only the columns named by aspParams change, and all other columns keep their
  ''' stored values. The connection must already be open, because it is neither opened nor closed
  ''' here.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                               ByVal guidItemCertifyID As System.Guid, _
                               ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

    ' Purpose:      Updates a record in the Data Source

    ' Accept:       Connection to the Database: scConnection
    '               ItemCertifyID: guidItemCertifyID

    ' Return:       Nothing

    ' Note:         It is expected that the parameter name exactly matches the column name in the table
    '               (Except for the leading @ symbol).

    Dim strCommandFields As New System.Collections.Generic.List(Of String)

    Try

      ' Setup the command string
      For Each spCurrent As System.Data.SqlClient.SqlParameter In aspParams
        ' This check throws inside the Try, so the caller receives it wrapped in a second
        ' ApplicationException with the "Update:" prefix.
        If Not spCurrent.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
        End If
        ' TrimStart removes every leading @ for the column name but keeps the full name as the
        ' placeholder. For example "@ItemNo" becomes "[ItemNo] = @ItemNo". A caller parameter
        ' named "@ItemCertifyID" would duplicate the key parameter added below.
        strCommandFields.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
      Next

      ' With no parameters in aspParams the SET list is empty. The statement is then invalid SQL
      ' and fails at ExecuteNonQuery, surfacing as the wrapped ApplicationException.
      Dim strCommand As String = "UPDATE [iItemCertify] " & _
                                 "SET " & String.Join(", ", strCommandFields.ToArray()) & " " & _
                                 "WHERE [ItemCertifyID] = @ItemCertifyID"

      ' Open a command object using the command string and the connection that was passed in
      Using cmdToExecute As New SqlCommand(strCommand, scConnection)
        ' Set the parameters
        cmdToExecute.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID

        ' Add all of the optional parameters from the caller
        cmdToExecute.Parameters.AddRange(aspParams)

        ' Execute the query
        cmdToExecute.ExecuteNonQuery()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.Update: Error updating record in table ""iItemCertify"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Same full overwrite as the overload without a transaction. stTransaction must have been
  ''' started on scConnection, because SqlCommand refuses to execute with a transaction from another
  ''' connection. Commit and rollback stay with the caller.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                           ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                           ByVal guidItemCertifyID As System.Guid, _
                           ByVal dtItemCertifyDate As System.Nullable(Of System.DateTime), _
                           ByVal strItemCertifyNote As String, _
                           ByVal decContactID As System.Nullable(Of Decimal), _
                           ByVal strItemNo As String, _
                           ByVal strItemCertifySerial As String, _
                           ByVal strItemCertifyStatus As String)

    ' Purpose:      Updates a record in the Data Source as part of the supplied transaction

    ' Accept:       Connection to the Database: scConnection
    '               SqlTransaction
    '               ItemCertifyID: guidItemCertifyID
    '               ItemCertifyDate: dtItemCertifyDate
    '               ItemCertifyNote: strItemCertifyNote
    '               ContactID: decContactID
    '               ItemNo: strItemNo
    '               ItemCertifySerial: strItemCertifySerial
    '               ItemCertifyStatus: strItemCertifyStatus

    ' Return:       Nothing

    Try
      ' Setup the command string
      Dim strCommand As String = "UPDATE [iItemCertify] " & _
                                 "SET [ItemCertifyDate] = @ItemCertifyDate, " & _
                                 "[ItemCertifyNote] = @ItemCertifyNote, " & _
                                 "[ContactID] = @ContactID, " & _
                                 "[ItemNo] = @ItemNo, " & _
                                 "[ItemCertifySerial] = @ItemCertifySerial, " & _
                                 "[ItemCertifyStatus] = @ItemCertifyStatus " & _
                                 "WHERE [ItemCertifyID] = @ItemCertifyID"

      ' Open a command object using the command string and the connection that was passed in
      Using cmdToExecute As New SqlCommand(strCommand, scConnection, stTransaction)
        ' Set the parameters
        cmdToExecute.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID
        If Not dtItemCertifyDate.HasValue Then
          cmdToExecute.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
        End If
        If strItemCertifyNote Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
        End If
        If Not decContactID.HasValue Then
          cmdToExecute.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
        End If
        If strItemNo Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
        End If
        If strItemCertifySerial Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
        End If
        If strItemCertifyStatus Is Nothing Then
          cmdToExecute.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          cmdToExecute.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
        End If

        ' Execute the query
        cmdToExecute.ExecuteNonQuery()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.Update: Error updating record in table ""iItemCertify"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Partial update inside the caller's transaction. The same naming rules apply, and the same
  ''' failure occurs when no parameters are given.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                               ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                               ByVal guidItemCertifyID As System.Guid, _
                               ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

    ' Purpose:      Updates a record in the Data Source as part of the supplied transaction

    ' Accept:       Connection to the Database: scConnection
    '               SqlTransaction
    '               ItemCertifyID: guidItemCertifyID

    ' Return:       Nothing

    ' Note:         It is expected that the parameter name exactly matches the column name in the table
    '               (Except for the leading @ symbol).

    Dim strCommandFields As New System.Collections.Generic.List(Of String)

    Try

      ' Setup the command string
      For Each spCurrent As System.Data.SqlClient.SqlParameter In aspParams
        If Not spCurrent.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
        End If
        strCommandFields.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
      Next

      ' An empty aspParams produces invalid SQL here too.
      Dim strCommand As String = "UPDATE [iItemCertify] " & _
                                 "SET " & String.Join(", ", strCommandFields.ToArray()) & " " & _
                                 "WHERE [ItemCertifyID] = @ItemCertifyID"

      ' Open a command object using the command string and the connection that was passed in
      Using cmdToExecute As New SqlCommand(strCommand, scConnection, stTransaction)
        ' Set the parameters
        cmdToExecute.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID

        ' Add all of the optional parameters from the caller
        cmdToExecute.Parameters.AddRange(aspParams)

        ' Execute the query
        cmdToExecute.ExecuteNonQuery()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.Update: Error updating record in table ""iItemCertify"": " & ex.Message, ex)
    End Try

  End Sub

#End Region

#Region " GetDataRow Section "

  ''' <summary>
  ''' With no WHERE and no ORDER BY, the row returned is whichever one the server yields first, so
  ''' it is not guaranteed to be the same row between calls. Returns Nothing when the table is
  ''' empty.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDbiItemCertify.clsDriItemCertify

    ' Purpose:      Run a query within the Data Source returning a single DataRow object.

    ' Accept:       Nothing

    ' Return:       clsDbiItemCertify.clsDriItemCertify

    Dim driReturn As clsDbiItemCertify.clsDriItemCertify = Nothing

    Try
      Dim strQuery As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]" & _
                               " FROM [iItemCertify]"

      ' Each lookup opens its own connection from the global connection string. It therefore never
      ' takes part in a caller's transaction and may not see that transaction's uncommitted
      ' updates.
      Using cnConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnConnection.Open()
        Using cmdToExecute As New System.Data.SqlClient.SqlCommand(strQuery, cnConnection)
          Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdToExecute)
            Using dtblResults As New clsDbiItemCertify.clsDtiItemCertify
              daAdapter.Fill(dtblResults)
              ' Get the first row only
              If dtblResults.Rows.Count > 0 Then
                driReturn = CType(dtblResults.Rows(0), clsDbiItemCertify.clsDriItemCertify)
              End If
            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)
    End Try

    Return driReturn

  End Function

  ''' <summary>
  ''' Returns the first row where every supplied column equals its parameter value, or Nothing when
  ''' no row matches. An empty parameter list removes the WHERE clause and returns the first row of
  ''' the whole table.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbiItemCertify.clsDriItemCertify

    ' Purpose:      Run a query within the Data Source returning a single DataRow object.

    ' Accept:       Search Params

    ' Return:       clsDbiItemCertify.clsDriItemCertify

    ' Note:         It is expected that the parameter name exactly matches the column name in the table
    '               (Except for the leading @ symbol).

    Dim driReturn As clsDbiItemCertify.clsDriItemCertify = Nothing

    Try
      Dim strCommandFields As New List(Of String)
      Dim strCommandText As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]" & _
                                     " FROM [iItemCertify]"

      ' Setup the command string
      For Each spCurrent As System.Data.SqlClient.SqlParameter In aspParams
        If Not spCurrent.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
        End If
        ' Trim removes @ from both ends, unlike TrimStart in Update. A parameter whose Value is
        ' DBNull produces "= NULL", which matches no row under standard SQL NULL comparison, so
        ' the result is Nothing.
        strCommandFields.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
      Next

      ' Conditions are combined with AND, so every supplied parameter must match. For example
      ' "@ItemNo" and "@ItemCertifyStatus" give "WHERE [ItemNo] = @ItemNo AND [ItemCertifyStatus]
      ' = @ItemCertifyStatus".
      If strCommandFields.Count > 0 Then
        strCommandText &= " WHERE " & Join(strCommandFields.ToArray(), " AND ")
      End If

      Using cnConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnConnection.Open()
        Using cmdToExecute As New System.Data.SqlClient.SqlCommand(strCommandText, cnConnection)
          cmdToExecute.Parameters.AddRange(aspParams)
          Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdToExecute)
            Using dtblResults As New clsDbiItemCertify.clsDtiItemCertify
              daAdapter.Fill(dtblResults)
              ' Get the first row only
              If dtblResults.Rows.Count > 0 Then
                driReturn = CType(dtblResults.Rows(0), clsDbiItemCertify.clsDriItemCertify)
              End If
            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)
    End Try

    Return driReturn

  End Function

  ''' <summary>
  ''' Returns the first row matching all parameters, combined with AND, or Nothing when none match.
  ''' With no parameters it returns the first row of the whole table.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbiItemCertify.clsDriItemCertify

    ' Purpose:      Run a query within the Data Source returning a single DataRow object.

    ' Accept:       Search Params

    ' Return:       clsDbiItemCertify.clsDriItemCertify

    ' Note:         It is expected that the parameter name exactly matches the column name in the table
    '               (Except for the leading @ symbol).

    Dim driReturn As clsDbiItemCertify.clsDriItemCertify = Nothing

    Try
      Dim strCommandFields As New List(Of String)
      Dim strCommandText As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]" & _
                                     " FROM [iItemCertify]"

      ' Setup the command string
      For Each spCurrent As System.Data.SqlClient.SqlParameter In aspParams
        If Not spCurrent.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
        End If

        ' The choice between LIKE and = follows the runtime type of Value, not the declared
        ' SqlDbType. Wildcards such as % or _ are not added, so the caller must include them. A
        ' string value without wildcards behaves like an equality match. A Value of Nothing or
        ' DBNull is not a String and gets "=".
        If TypeOf spCurrent.Value Is String Then
          ' For Strings, use the 'LIKE' operator during the comparison, using the supplied parameter value as is
          strCommandFields.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
        Else
          ' For Everything else, use the '=' operator during the comparison
          strCommandFields.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
        End If
      Next

      If strCommandFields.Count > 0 Then
        strCommandText &= " WHERE " & Join(strCommandFields.ToArray(), " AND ")
      End If

      Using cnConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnConnection.Open()
        Using cmdToExecute As New System.Data.SqlClient.SqlCommand(strCommandText, cnConnection)
          cmdToExecute.Parameters.AddRange(aspParams)
          Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdToExecute)
            Using dtblResults As New clsDbiItemCertify.clsDtiItemCertify
              daAdapter.Fill(dtblResults)
              ' Get the first row only
              If dtblResults.Rows.Count > 0 Then
                driReturn = CType(dtblResults.Rows(0), clsDbiItemCertify.clsDriItemCertify)
              End If
            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)
    End Try

    Return driReturn

  End Function

  ''' <summary>
  ''' Lookup by key. Returns Nothing when no record has this ID, rather than throwing.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal guidItemCertifyID As System.Guid) As clsDbiItemCertify.clsDriItemCertify

    ' Purpose:      Run a query within the Data Source returning a single DataRow object.

    ' Accept:       ItemCertifyID: guidItemCertifyID

    ' Return:       clsDbiItemCertify.clsDriItemCertify

    Dim driReturn As clsDbiItemCertify.clsDriItemCertify = Nothing

    Try
      Dim strQuery As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]" & _
                               " FROM [iItemCertify]" & _
                               " WHERE [ItemCertifyID] = @ItemCertifyID"

      Using cnConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnConnection.Open()
        Using cmdToExecute As New System.Data.SqlClient.SqlCommand(strQuery, cnConnection)
          ' AddWithValue infers the SQL type from the Guid, giving UniqueIdentifier to match the
          ' column.
          cmdToExecute.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)
          Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdToExecute)
            Using dtblResults As New clsDbiItemCertify.clsDtiItemCertify
              daAdapter.Fill(dtblResults)
              ' Get the first row only
              If dtblResults.Rows.Count > 0 Then
                driReturn = CType(dtblResults.Rows(0), clsDbiItemCertify.clsDriItemCertify)
              End If
            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)
    End Try

    Return driReturn

  End Function

#End Region

#Region " GetDataTable Section "

  ''' <summary>
  ''' Returns every record, in server order. An empty table yields an empty clsDtiItemCertify, not
  ''' Nothing. Nothing is never returned on success, because any failure throws instead.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDbiItemCertify.clsDtiItemCertify

    ' Purpose:      Run Query within the Data Source returning a populated data table

    ' Accept:       Nothing

    ' Return:       clsDbiItemCertify.clsDtiItemCertify

    Dim dtiReturn As clsDbiItemCertify.clsDtiItemCertify
    Try
      Dim strCommand As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]" & _
                                  " FROM [iItemCertify]"

      Using cnConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnConnection.Open()
        Using cmdToExecute As New System.Data.SqlClient.SqlCommand(strCommand, cnConnection)
          Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdToExecute)
            dtiReturn = New clsDbiItemCertify.clsDtiItemCertify
            daAdapter.Fill(dtiReturn)
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)
    End Try
    Return dtiReturn

  End Function

  ''' <summary>
  ''' Returns every record sorted by strOrderBy. Text that does not pass the column and direction
  ''' check below throws before any connection is opened.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbiItemCertify.clsDtiItemCertify

    ' Purpose:      Run Query within the Data Source returning a populated data table

    ' Accept:       Sort order: strOrderBy

    ' Return:       clsDbiItemCertify.clsDtiItemCertify

    Dim dtiReturn As clsDbiItemCertify.clsDtiItemCertify
    Try
      ' Only allow known columns with an optional sort direction in the ORDER BY clause
      Dim strAllowedColumns() As String = {"ItemCertifyID", "ItemCertifyDate", "ItemCertifyNote", "ContactID", "ItemNo", "ItemCertifySerial", "ItemCertifyStatus"}
      ' Every comma-separated part of the sort order must be a known column name, with or without
      ' square brackets, optionally followed by ASC or DESC. For example "ItemNo DESC,
      ' [ContactID]" passes, while "ItemNo DESC NULLS" has three words and fails.
      For Each strOrderPart As String In strOrderBy.Split(","c)
        Dim strWords() As String = strOrderPart.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        ' Words are split on spaces only, so a tab between column and direction leaves one word
        ' that is not a known column. An empty or blank strOrderBy yields one part with zero words
        ' and is rejected here. Nothing raises a NullReferenceException at the Split, which is
        ' wrapped by the Catch below.
        If strWords.Length < 1 OrElse strWords.Length > 2 OrElse _
           Not strAllowedColumns.Contains(strWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) OrElse _
           (strWords.Length = 2 AndAlso Not {"ASC", "DESC"}.Contains(strWords(1), StringComparer.OrdinalIgnoreCase)) Then
          Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)
        End If
      Next

      ' The validated text is appended exactly as supplied, brackets and direction included. Any
      ' change to the check above changes what can reach this ORDER BY.
      Dim strCommand As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]" & _
                                  " FROM [iItemCertify]" & _
                                  " ORDER BY " & strOrderBy

      Using cnConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnConnection.Open()
        Using cmdToExecute As New System.Data.SqlClient.SqlCommand(strCommand, cnConnection)
          Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdToExecute)
            dtiReturn = New clsDbiItemCertify.clsDtiItemCertify
            daAdapter.Fill(dtiReturn)
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)
    End Try
    Return dtiReturn

  End Function

  ''' <summary>
  ''' Returns every record where all supplied columns equal their values. With no parameters this is
  ''' the whole table. A DBNull value matches nothing, for the same reason as in GetDataRow.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbiItemCertify.clsDtiItemCertify

    ' Purpose:      Run Query within the Data Source returning a populated data table

    ' Accept:       Search Params

    ' Return:       clsDbiItemCertify.clsDtiItemCertify

    ' Note:         It is expected that the parameter name exactly matches the column name in the table
    '               (Except for the leading @ symbol).

    Dim dtiReturn As clsDbiItemCertify.clsDtiItemCertify

    Try
      Dim strCommandFields As New List(Of String)
      Dim strCommand As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]" & _
                                  " FROM [iItemCertify]"

      ' Setup the command string
      For Each spCurrent As System.Data.SqlClient.SqlParameter In aspParams
        If Not spCurrent.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
        End If
        ' Same mapping as GetDataRow: "@ContactID" becomes "[ContactID] = @ContactID".
        strCommandFields.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
      Next

      If strCommandFields.Count > 0 Then
        strCommand &= " WHERE " & Join(strCommandFields.ToArray(), " AND ")
      End If

      Using cnConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnConnection.Open()
        Using cmdToExecute As New System.Data.SqlClient.SqlCommand(strCommand, cnConnection)
          cmdToExecute.Parameters.AddRange(aspParams)
          Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdToExecute)
            dtiReturn = New clsDbiItemCertify.clsDtiItemCertify
            daAdapter.Fill(dtiReturn)
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Do nothing, we were asked to abort
      Throw

    Catch ex As System.Exception
      ' An error occured - Throw error to caller
      Throw New System.ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)
    End Try

    Return dtiReturn

  End Function

#End Region

End Class
