Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiReceivedItem

    ''' <summary>
    ''' Retrieves the matching records from the iReceivedItem table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReceivedItem
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            ' Calling with no extra arguments gives an empty array and no filter. Passing Nothing
            ' explicitly makes For Each throw a NullReferenceException, which is reported as an
            ' ApplicationException.
            For Each spParam As SqlParameter In aspParams
                ' This check runs before any SQL is built, so a badly named parameter fails
                ' without touching the database. The ApplicationException thrown here is wrapped
                ' again by the catch at the end of the method.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The column name is the parameter name with '@' trimmed from both ends. For
                ' example, "@ReceivedQuantity" becomes "[ReceivedQuantity] = @ReceivedQuantity".
                ' The name must be an existing column of iReceivedItem, or the server rejects the
                ' query. The value itself is always sent as a parameter.
                aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
            Next

            If aWhereParameters.Count > 0 Then
                ' Conditions are joined with AND only. Two parameters give " WHERE [InventoryID] =
                ' @InventoryID AND [ReceivedSentToMYOB] = @ReceivedSentToMYOB". With no parameters
                ' no WHERE clause is added and every row of the table is returned.
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If

            ' No transaction is passed to this command. If the connection has a pending local
            ' transaction, ADO.NET refuses to execute it; use an overload that takes a
            ' SqlTransaction in that case.
            Using scCommand As New SqlCommand(strSQLCommand, scConnection)
                ' A SqlParameter can belong to only one parameter collection, and disposing the
                ' command does not release it. Callers must therefore pass new SqlParameter
                ' objects on each call; reusing ones already added to another command makes
                ' AddRange throw.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiResult As New clsDsiReceivedItem()
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' already open connection is left open.
                    sdaDataAdapter.Fill(dsiResult, "iReceivedItem")
                    Return dsiResult
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown as itself so a thread abort is not turned into an ApplicationException by
            ' the general catch below.
            Throw
        Catch excError As Exception
            ' Every other failure, including the '@' check above, is wrapped with the original
            ' exception kept as InnerException. Callers therefore only need to catch
            ' ApplicationException.
            Throw New ApplicationException("clsDbiReceivedItem.GetRecord: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves the matching records from the iReceivedItem table. String fields are searched using the LIKE command and the % wildcards.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    ''' <remarks>The string parameters can contain "%" characters to search using the LIKE command instead of the equal sign.</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReceivedItem
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only values of type String use LIKE; numbers, dates, Guids and Booleans keep the
                ' equals sign. A string without '%' works like equality, except that '_' and '['
                ' in the value are still read as pattern characters. DBNull.Value or Nothing is
                ' not a String, so it compares with "=". Under the default ANSI_NULLS setting that
                ' matches no rows.
                If TypeOf spParam.Value Is String Then
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName))
                Else
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
                End If
            Next

            If aWhereParameters.Count > 0 Then
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If

            ' Same transaction rule as GetRecord: this command carries none, so it cannot run on a
            ' connection with a pending local transaction.
            Using scCommand As New SqlCommand(strSQLCommand, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiResult As New clsDsiReceivedItem()
                    sdaDataAdapter.Fill(dsiResult, "iReceivedItem")
                    Return dsiResult
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetRecord: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns a single clsDriReceivedItem record from the iReceivedItem table, or Nothing if no record is returned.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriReceivedItem
        Dim driResult As clsDriReceivedItem = Nothing
        Try
            ' Without WHERE or ORDER BY this reads the whole table only to keep one row. SQL
            ' Server does not guarantee which row comes first.
            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"
            ' Passing Nothing for stTransaction runs the command outside any transaction. A
            ' transaction given here must belong to scConnection, or ADO.NET throws.
            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtiResult As New clsDtiReceivedItem()
                        sdaDataAdapter.Fill(dtiResult)
                        ' Zero rows leaves driResult as Nothing, which is the documented "no
                        ' record" result rather than an error.
                        If dtiResult.Rows.Count > 0 Then
                            driResult = CType(dtiResult.Rows(0), clsDriReceivedItem)
                        End If
                    End Using
                End Using
            End Using
        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataRow: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
        Return driResult
    End Function

    ''' <summary>
    ''' Returns a single clsDriReceivedItem record from the iReceivedItem table, or Nothing if no record is returned.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriReceivedItem
        ' Declared outside the Try so the value set inside the Using blocks can be returned after
        ' they have closed.
        Dim driResult As clsDriReceivedItem = Nothing
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' With no parameters this overload behaves like GetDataRow without parameters: the
                ' whole table is read and one row is kept.
                aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
            Next

            If aWhereParameters.Count > 0 Then
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtiResult As New clsDtiReceivedItem()
                        sdaDataAdapter.Fill(dtiResult)
                        ' When several rows match, only the first is returned and the rest are
                        ' discarded. Without ORDER BY, which one comes first is not defined.
                        If dtiResult.Rows.Count > 0 Then
                            driResult = CType(dtiResult.Rows(0), clsDriReceivedItem)
                        End If
                    End Using
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataRow: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
        Return driResult
    End Function

    ''' <summary>
    ''' Returns a single clsDriReceivedItem record from the iReceivedItem table, or Nothing if no record is returned. Search parameters are compared using the LIKE command.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    ''' <remarks>The string parameters can contain "%" characters to search using the LIKE command instead of the equal sign.</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriReceivedItem
        Dim driResult As clsDriReceivedItem = Nothing
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same String test as GetRecordLike. A string value uses LIKE, so "%" in it can
                ' match several rows, and only the first row read is returned.
                If TypeOf spParam.Value Is String Then
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName))
                Else
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
                End If
            Next

            If aWhereParameters.Count > 0 Then
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtiResult As New clsDtiReceivedItem()
                        sdaDataAdapter.Fill(dtiResult)
                        ' No match returns Nothing. Several matches keep only the first row, in no
                        ' guaranteed order.
                        If dtiResult.Rows.Count > 0 Then
                            driResult = CType(dtiResult.Rows(0), clsDriReceivedItem)
                        End If
                    End Using
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataRow: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
        Return driResult
    End Function

    ''' <summary>
    ''' Returns a single clsDriReceivedItem record from the iReceivedItem table by primary key, or Nothing if no record is returned.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <param name="guidiReceivedItemID">Value to search for in the iReceivedItemID column.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiReceivedItemID As System.Guid) As clsDriReceivedItem
        Dim driResult As clsDriReceivedItem = Nothing
        Try
            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem] WHERE [iReceivedItemID] = @iReceivedItemID"
            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Guid, so the value is sent as
                ' uniqueidentifier and compared with "=".
                scCommand.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtiResult As New clsDtiReceivedItem()
                        sdaDataAdapter.Fill(dtiResult)
                        If dtiResult.Rows.Count > 0 Then
                            driResult = CType(dtiResult.Rows(0), clsDriReceivedItem)
                        End If
                    End Using
                End Using
            End Using
        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataRow: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
        Return driResult
    End Function

    ''' <summary>
    ''' Returns a clsDtiReceivedItem DataTable with all records of the iReceivedItem table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiReceivedItem
        Try
            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"
            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    ' The table is created outside a Using because it is returned; once it is
                    ' handed back, the caller owns it.
                    Dim dtiResult As New clsDtiReceivedItem()
                    ' No WHERE clause, so every row of iReceivedItem is loaded into memory at
                    ' once.
                    sdaDataAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns a clsDtiReceivedItem DataTable with all records of the iReceivedItem table, sorted by the given columns.
    ''' </summary>
    ''' <param name="strOrderBy">String containing the column name.</param>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiReceivedItem
        Try
            ' The pattern allows only word characters, square brackets, whitespace, commas and
            ' dots. So "[ReceivedDate] DESC, InventoryID" passes, while a semicolon, quote, hyphen
            ' or parenthesis fails. An empty string fails because the pattern needs at least one
            ' character. Nothing makes Regex.IsMatch throw. Both cases end up wrapped by the catch
            ' below. Column names are not checked here, so an unknown column only fails on the
            ' server.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' Only the WHERE-less form is built here. For filtering plus sorting, use the
            ' GetDataTableSort overload that takes parameters.
            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]" & " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiResult As New clsDtiReceivedItem()
                    sdaDataAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns a clsDtiReceivedItem DataTable from the iReceivedItem table, using the supplied where parameters.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiReceivedItem
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Exact match for every type, strings included; GetDataTableLike is the variant
                ' that switches strings to LIKE.
                aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
            Next

            If aWhereParameters.Count > 0 Then
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                ' The parameters are bound only after the WHERE text is complete, so each name in
                ' the SQL has a matching entry. A parameter whose name appears twice yields the
                ' same condition twice.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiResult As New clsDtiReceivedItem()
                    sdaDataAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns a clsDtiReceivedItem DataTable from the iReceivedItem table, using the supplied where parameters.
    ''' </summary>
    ''' <param name="strOrderBy">String containing the column name.</param>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiReceivedItem
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
            Next

            If aWhereParameters.Count > 0 Then
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If
            ' Same ORDER BY pattern as in GetDataTableSort. The check runs after the WHERE text is
            ' built but before any command exists, so a rejected sort never reaches the database.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' ORDER BY must come after the WHERE clause in SQL. Appending it before the WHERE
            ' block would give an invalid statement whenever parameters are passed.
            strSQLCommand += " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiResult As New clsDtiReceivedItem()
                    sdaDataAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns a clsDtiReceivedItem DataTable from the iReceivedItem table, using the supplied where parameters. String fields are searched using the LIKE command and the % wildcards.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    ''' <remarks>The string parameters can contain "%" characters to search using the LIKE command instead of the equal sign.</remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiReceivedItem
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only String values switch to LIKE; other types and DBNull keep "=".
                If TypeOf spParam.Value Is String Then
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName))
                Else
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
                End If
            Next

            If aWhereParameters.Count > 0 Then
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiResult As New clsDtiReceivedItem()
                    sdaDataAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function
    ''' <summary>
    ''' Returns a clsDtiReceivedItem DataTable from the iReceivedItem table, using the supplied where parameters. String fields are searched using the LIKE command and the % wildcards.
    ''' </summary>
    ''' <param name="strOrderBy">String containing the order by columns.</param>
    ''' <param name="scConnection">The SqlConnection to the database.</param>
    ''' <param name="stTransaction">SqlTransaction to execute command under, or Nothing if not transacting.</param>
    ''' <param name="aspParams">Optional array of parameters used to construct
    ''' a WHERE clause. If specified, the condition columns should
    ''' match the passed parameter names.</param>
    ''' <exception cref="System.ApplicationException">Thrown when there is an error connecting to
    ''' or retrieving data from the database. Additional information is in the error message and
    ''' InnerException property.</exception>
    ''' <remarks>The string parameters can contain "%" characters to search using the LIKE command instead of the equal sign.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiReceivedItem
        Try
            Dim aWhereParameters As New List(Of String)()

            Dim strSQLCommand As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only String values switch to LIKE; other types and DBNull keep "=". The '%'
                ' wildcards must be inside the values themselves; nothing here adds them.
                If TypeOf spParam.Value Is String Then
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName))
                Else
                    aWhereParameters.Add(("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName))
                End If
            Next

            If aWhereParameters.Count > 0 Then
                strSQLCommand += " WHERE " & Join(aWhereParameters.ToArray(), " AND ")
            End If
            ' Same ORDER BY pattern as GetDataTableSort; it runs before the command is created.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' Appended after the WHERE clause because SQL requires WHERE before ORDER BY.
            strSQLCommand += " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
                ' As in the other overloads, these SqlParameter objects must not already belong to
                ' another command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiResult As New clsDtiReceivedItem()
                    sdaDataAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " & excError.Message, excError)
        End Try
    End Function

End Class
