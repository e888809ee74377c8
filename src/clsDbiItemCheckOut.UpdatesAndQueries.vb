' Provides the update and query routines for the iItemCheckOut table, with ADO.NET commands whose
' SQL text is built from fixed column lists and from the names of caller-supplied SqlParameter
' objects. The three Update overloads run on a connection the caller supplies, with or without the
' caller's transaction. The query functions each open their own connection from
' ApplicationVariables.gConnectionString and fill a clsDtiItemCheckOut table. They then return
' either that table or its first row cast to clsDriItemCheckOut. For the parameter-driven
' variants, a parameter name such as '@LotID' serves both as the placeholder and, with '@'
' removed, as the column name. Every failure except a thread abort reaches the caller as an
' ApplicationException carrying the original exception as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiItemCheckOut

#Region " Methods "

    ''' <summary>
    ''' This method updates an existing record in the iItemCheckOut table.
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="lngItemCheckOutID"></param>
    ''' <param name="aspParams"></param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection,
                             ByVal lngItemCheckOutID As Long,
                             ByVal ParamArray aspParams() As SqlParameter)
        ' The SET list is built only from the caller's parameters, so columns that are not named
        ' keep their stored values.
        Dim strUpdateCmd As String
        Dim lstParams As New List(Of String)
        Try

            '- Build the UPDATE command text. -'

            For Each spParam As SqlParameter In aspParams
                ' Each name must start with '@' because it is used both as the placeholder and,
                ' stripped, as the column name. A bad name throws before any SQL is sent, and the
                ' outer catch then wraps that exception again.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' TrimStart removes only leading '@' characters, so '@LotID' yields "[LotID] =
                    ' @LotID".
                    lstParams.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' With '@ItemCheckOutNote' and '@LotID' this gives "UPDATE [iItemCheckOut] SET
            ' [ItemCheckOutNote] = @ItemCheckOutNote, [LotID] = @LotID WHERE [ItemCheckOutID] =
            ' @ItemCheckOutID". With no parameters nothing follows SET, and the server rejects the
            ' statement.
            strUpdateCmd = "UPDATE [iItemCheckOut] SET " & String.Join(", ", lstParams.ToArray) & " WHERE [ItemCheckOutID] = @ItemCheckOutID"

            '- Execute the command. -'

            Using cmdUpdate As New SqlCommand(strUpdateCmd, scConnection)
                ' The key parameter is always supplied by the method itself, so the row is always
                ' chosen by primary key. The affected-row count is not checked, so an unknown ID
                ' updates nothing without raising an error.
                cmdUpdate.Parameters.Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                ' SqlClient lets a SqlParameter belong to only one command's collection at a time,
                ' so the same parameter objects cannot be passed to a second call.
                cmdUpdate.Parameters.AddRange(aspParams)
                ' The connection comes from the caller and must already be open. If it has a
                ' pending SqlTransaction, use the overload that takes the transaction, because
                ' SqlClient refuses to run a command without it in that state.
                cmdUpdate.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged so they keep their type instead of being
            ' wrapped below.
            Throw
        Catch ex As Exception
            ' Any other failure, including the '@' check above, is wrapped with the table name and
            ' keeps the original as InnerException.
            Throw New ApplicationException(
                "clsDbiItemCheckOut.Update: Error updating record in table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This method updates an existing record in the iItemCheckOut table.
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="lngItemCheckOutID"></param>
    ''' <param name="lngItemID"></param>
    ''' <param name="dtItemCheckOutDateTime"></param>
    ''' <param name="strItemCheckOutNote"></param>
    ''' <param name="strItemCheckOutSerialNumber"></param>
    ''' <param name="lngPalletID"></param>
    ''' <param name="lngLotID"></param>
    ''' <param name="lngContactID"></param>
    ''' <param name="lngJobID"></param>
    ''' <param name="blnItemCheckOutIsReturned"></param>
    ''' <param name="dtItemCheckOutReturnDateTime"></param>
    ''' <param name="lngLocationID"></param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection,
                             ByVal stTransaction As SqlTransaction,
                             ByVal lngItemCheckOutID As Long,
                             ByVal lngItemID As Long,
                             ByVal dtItemCheckOutDateTime As Date,
                             ByVal strItemCheckOutNote As String,
                             ByVal strItemCheckOutSerialNumber As String,
                             ByVal lngPalletID As Long,
                             ByVal lngLotID As Long,
                             ByVal lngContactID As Long,
                             ByVal lngJobID As Long,
                             ByVal blnItemCheckOutIsReturned As Boolean,
                             ByVal dtItemCheckOutReturnDateTime As Date,
                             ByVal lngLocationID As Long)
        Dim strUpdateCmd As String
        Try
            ' All eleven non-key columns are overwritten at once, so a caller changing one field
            ' must pass the current values for the other ten.
            strUpdateCmd = "UPDATE [iItemCheckOut] SET [ItemID] = @ItemID, [ItemCheckOutDateTime] = @ItemCheckOutDateTime, [ItemCheckOutNote] = @ItemCheckOutNote, [ItemCheckOutSerialNumber] = @ItemCheckOutSerialNumber, [PalletID] = @PalletID, [LotID] = @LotID, [ContactID] = @ContactID, [JobID] = @JobID, [ItemCheckOutIsReturned] = @ItemCheckOutIsReturned, [ItemCheckOutReturnDateTime] = @ItemCheckOutReturnDateTime, [LocationID] = @LocationID WHERE [ItemCheckOutID] = @ItemCheckOutID"

            '- Execute the command. -'

            Using cmdUpdate As New SqlCommand(strUpdateCmd, scConnection, stTransaction)
                ' The command is enlisted in stTransaction, which must belong to scConnection.
                ' Commit or rollback is left to the caller.
                cmdUpdate.Parameters.Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                cmdUpdate.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                ' The SQL DateTime type only covers years 1753 to 9999, so a value such as
                ' Date.MinValue fails at execution and comes back wrapped.
                cmdUpdate.Parameters.Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                cmdUpdate.Parameters.Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                cmdUpdate.Parameters.Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                cmdUpdate.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                cmdUpdate.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                cmdUpdate.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                cmdUpdate.Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                ' True is stored as bit 1 and False as 0.
                cmdUpdate.Parameters.Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                ' The return date is written whatever blnItemCheckOutIsReturned says, so the
                ' caller chooses what value stands for not yet returned.
                cmdUpdate.Parameters.Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                cmdUpdate.Parameters.Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                ' The row is matched on @ItemCheckOutID only. As in the other overloads, no check
                ' is made that a row was actually changed.
                cmdUpdate.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.Update: Error updating record in table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This method updates an existing record in the iItemCheckOut table.
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="lngItemCheckOutID"></param>
    ''' <param name="aspParams"></param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection,
                             ByVal stTransaction As SqlTransaction,
                             ByVal lngItemCheckOutID As Long,
                             ByVal ParamArray aspParams() As SqlParameter)
        Dim strUpdateCmd As String
        Dim lstParams As New List(Of String)
        Try

            '- Build the UPDATE command text. -'

            For Each spParam As SqlParameter In aspParams
                ' Same precondition as the overload without a transaction: a name lacking '@'
                ' aborts before the command is created.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' For example, '@JobID' becomes "[JobID] = @JobID" in the SET list.
                    lstParams.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            strUpdateCmd = "UPDATE [iItemCheckOut] SET " & String.Join(", ", lstParams.ToArray) & " WHERE [ItemCheckOutID] = @ItemCheckOutID"

            '- Execute the command. -'

            Using cmdUpdate As New SqlCommand(strUpdateCmd, scConnection, stTransaction)
                ' Because stTransaction is passed to the command above, this can run on a
                ' connection with an open transaction. The change becomes permanent only when the
                ' caller commits.
                cmdUpdate.Parameters.Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                ' These parameter objects stay attached to this command's collection after the
                ' call.
                cmdUpdate.Parameters.AddRange(aspParams)
                cmdUpdate.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.Update: Error updating record in table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' This method returns the first data row from the iItemCheckOut
    ''' table.
    ''' </summary>
    ''' <returns>clsDriItemCheckOut</returns>
    Friend Shared Function GetDataRow() As clsDriItemCheckOut
        ' Stays Nothing when the table holds no rows.
        Dim driItemCheckOut As clsDriItemCheckOut = Nothing
        Dim strSelectCmd As String

        Try

            '- Build the SELECT command. -'

            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' A fresh connection is opened here, separate from any connection or transaction a
                ' caller holds.
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        Using dtiItemCheckOut As New clsDtiItemCheckOut
                            ' Fill loads every row of the table even though only the first one is
                            ' used.
                            daSelect.Fill(dtiItemCheckOut)
                            If dtiItemCheckOut.Rows.Count > 0 Then
                                ' With no ORDER BY, the server decides which row comes first. The
                                ' cast requires the table to produce clsDriItemCheckOut rows.
                                driItemCheckOut = CType(dtiItemCheckOut.Rows(0), clsDriItemCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        ' Returns Nothing when the table is empty.
        Return driItemCheckOut
    End Function

    ''' <summary>
    ''' This method returns the first data row from the iItemCheckOut
    ''' table matching the criteria specified by the method parameters.
    ''' </summary>
    ''' <param name="aspParams">Parameter constraints, i.e. Column = @Column</param>
    ''' <returns>clsDriItemCheckOut</returns>
    Friend Shared Function GetDataRow(
        ByVal ParamArray aspParams() As SqlParameter) As clsDriItemCheckOut

        Dim driItemCheckOut As clsDriItemCheckOut = Nothing
        Dim strSelectCmd As String
        Dim lstParams As New List(Of String)

        Try

            '- Build the SELECT command. -'

            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' Each parameter becomes an equality test, and all tests are joined with AND.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name, so '@JobID' gives "[JobID] =
                    ' @JobID".
                    lstParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstParams.Count > 0 Then
                ' For '@JobID' and '@LotID' this appends " WHERE [JobID] = @JobID AND [LotID] =
                ' @LotID". With no parameters no WHERE clause is added, and the query reads the
                ' whole table.
                strSelectCmd &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    ' The parameters are bound after the text is built. Their names must match the
                    ' placeholders produced by the loop above.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        Using dtiItemCheckOut As New clsDtiItemCheckOut
                            daSelect.Fill(dtiItemCheckOut)
                            If dtiItemCheckOut.Rows.Count > 0 Then
                                ' Only the first matching row is returned, in server order. The
                                ' result is Nothing when nothing matches.
                                driItemCheckOut = CType(dtiItemCheckOut.Rows(0), clsDriItemCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        Return driItemCheckOut
    End Function

    ''' <summary>
    ''' This method returns the first data row from the iItemCheckOut
    ''' table matching the LIKE criteria specified by the method parameters.
    ''' </summary>
    ''' <param name="aspParams">Parameter constraints, i.e. Column LIKE @Column</param>
    ''' <returns>clsDriItemCheckOut</returns>
    Friend Shared Function GetDataRowLike(
        ByVal ParamArray aspParams() As SqlParameter) As clsDriItemCheckOut

        Dim driItemCheckOut As clsDriItemCheckOut = Nothing
        Dim strSelectCmd As String
        Dim lstParams As New List(Of String)

        Try

            '- Build the SELECT command. -'

            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The choice depends on the runtime type of Value. A Nothing or DBNull value
                    ' is not a String, so it gets an "=" test.
                    If TypeOf spParam.Value Is String Then
                        '- Wildcard search for strings. -'
                        lstParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                    Else
                        '- Exact search for all other data types. -'
                        lstParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next spParam
            If lstParams.Count > 0 Then
                ' With '@ItemCheckOutNote' set to "%cable%" and '@JobID' set to 7, this appends "
                ' WHERE [ItemCheckOutNote] LIKE @ItemCheckOutNote AND [JobID] = @JobID". No
                ' wildcards are added, so a string without '%' or '_' matches only equal text.
                strSelectCmd &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    ' The values are sent as parameters, so any '%' in a string value acts as a
                    ' LIKE pattern and not as SQL text.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        Using dtiItemCheckOut As New clsDtiItemCheckOut
                            daSelect.Fill(dtiItemCheckOut)
                            If dtiItemCheckOut.Rows.Count > 0 Then
                                ' As with GetDataRow, the first row is in server order and the
                                ' result is Nothing when nothing matches.
                                driItemCheckOut = CType(dtiItemCheckOut.Rows(0), clsDriItemCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        Return driItemCheckOut
    End Function

    ''' <summary>
    ''' This method returns a data row from the iItemCheckOut table
    ''' based on the value of the primary key.
    ''' </summary>
    ''' <param name="lngItemCheckOutID">Column: ItemCheckOutID, DataType: bigint</param>
    ''' <returns>clsDriItemCheckOut</returns>
    Friend Shared Function GetDataRow(
        ByVal lngItemCheckOutID As Long) As clsDriItemCheckOut

        Dim driItemCheckOut As clsDriItemCheckOut = Nothing
        Dim strSelectCmd As String

        Try

            '- Build the SELECT command. -'

            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut] WHERE [ItemCheckOutID] = @ItemCheckOutID"

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' bigint.
                    cmdSelect.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        Using dtiItemCheckOut As New clsDtiItemCheckOut
                            daSelect.Fill(dtiItemCheckOut)
                            If dtiItemCheckOut.Rows.Count > 0 Then
                                ' Filtering on the primary key yields at most one row. An unknown
                                ' ID leaves the result as Nothing.
                                driItemCheckOut = CType(dtiItemCheckOut.Rows(0), clsDriItemCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        Return driItemCheckOut
    End Function

    ''' <summary>
    ''' This method returns all of the records from the iItemCheckOut table in
    ''' an untyped dataset, i.e. clsDtiItemCheckOut object.
    ''' </summary>
    ''' <returns>clsDtiItemCheckOut</returns>
    Friend Shared Function GetDataTable() As clsDtiItemCheckOut
        ' The table is not set before Try. Every path that skips Fill throws, so the Return line
        ' is only reached with a filled table.
        Dim dtiItemCheckOut As clsDtiItemCheckOut
        Dim strSelectCmd As String

        Try

            '- Build the SELECT command. -'

            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        ' The table is created outside a Using block because it is returned. The
                        ' caller then owns it.
                        dtiItemCheckOut = New clsDtiItemCheckOut
                        ' When the table is empty, an empty table with zero rows is returned, not
                        ' Nothing.
                        daSelect.Fill(dtiItemCheckOut)
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        Return dtiItemCheckOut
    End Function

    ''' <summary>
    ''' This method returns all of the records from the iItemCheckOut table
    ''' that meets the criteria specified by the method parameters, sorted
    ''' by the VB.NET string format expresion specified in the strOrderBy
    ''' parameter.  Results are returned in an untyped dataset, i.e.
    ''' clsDtiItemCheckOut object.
    ''' </summary>
    ''' <param name="strOrderBy">SortExpression, i.e. "DateCreated DESC, DateModified DESC"</param>
    ''' <returns>clsDtiItemCheckOut</returns>
    Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtiItemCheckOut
        Dim dtiItemCheckOut As clsDtiItemCheckOut
        Dim strSelectCmd As String

        Try

            '- Build the SELECT command. -'

            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The checked text is appended verbatim. Column names are not checked against the
            ' table, so an unknown column fails at the server and is wrapped below.
            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut] ORDER BY " & strOrderBy

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        dtiItemCheckOut = New clsDtiItemCheckOut
                        ' Every row of the table is returned in the requested order.
                        daSelect.Fill(dtiItemCheckOut)
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        Return dtiItemCheckOut
    End Function

    ''' <summary>
    ''' This method returns all of the records from the iItemCheckOut table
    ''' that meets the criteria specified by the method parameters.  Results are
    ''' returned in an untyped dataset, i.e. clsDtiItemCheckOut object.
    ''' </summary>
    ''' <param name="aspParams">Parameter constraints, i.e. Column = @Column</param>
    ''' <returns>clsDtiItemCheckOut</returns>
    Friend Shared Function GetDataTable(
        ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCheckOut

        Dim dtiItemCheckOut As clsDtiItemCheckOut
        Dim strSelectCmd As String
        Dim lstParams As New List(Of String)

        Try

            '- Build the SELECT command. -'

            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Same name-to-column mapping as GetDataRow: an equality test per parameter,
                    ' joined with AND.
                    lstParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstParams.Count > 0 Then
                ' No parameters means no WHERE clause, and all rows are returned.
                strSelectCmd &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    ' The placeholders in the text and the parameter names must match exactly,
                    ' because the text was built from those names.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        dtiItemCheckOut = New clsDtiItemCheckOut
                        ' An empty table, not Nothing, is returned when no rows match.
                        daSelect.Fill(dtiItemCheckOut)
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        Return dtiItemCheckOut
    End Function

    ''' <summary>
    ''' This method returns all of the records from the iItemCheckOut table
    ''' that meets the criteria specified by the method parameters, sorted
    ''' by the VB.NET string format expresion specified in the strOrderBy
    ''' parameter.  Results are returned in an untyped dataset, i.e.
    ''' clsDtiItemCheckOut object.
    ''' </summary>
    ''' <param name="strOrderBy">SortExpression, i.e. "DateCreated DESC, DateModified DESC"</param>
    ''' <param name="aspParams">Parameter constraints, i.e. Column = @Column</param>
    ''' <returns>clsDtiItemCheckOut</returns>
    Friend Shared Function GetDataTableSort(
        strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCheckOut

        Dim dtiItemCheckOut As clsDtiItemCheckOut
        Dim strSelectCmd As String
        Dim lstParams As New List(Of String)

        Try

            '- Build the SELECT command. -'

            strSelectCmd = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstParams.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If
            ' The sort check runs after the filter is built, so a parameter name missing '@' is
            ' reported before a bad sort expression.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' For '@JobID' and "ItemCheckOutDateTime DESC", the full text ends with "WHERE [JobID]
            ' = @JobID ORDER BY ItemCheckOutDateTime DESC".
            strSelectCmd &= " ORDER BY " & strOrderBy

            '- Execute the command. -'

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSelectCmd, cnConnection)
                    ' These parameters remain tied to this command's collection, so a fresh set is
                    ' needed for each call.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        dtiItemCheckOut = New clsDtiItemCheckOut
                        daSelect.Fill(dtiItemCheckOut)
                    End Using
                End Using
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException(
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

        ' The caller receives, and is responsible for, the filled and sorted table.
        Return dtiItemCheckOut
    End Function

#End Region

End Class
