' Reads rows of the [iReturnItem] table, always selecting the same seven columns, and returns them
' as a clsDsiReturnItem, a clsDtiReturnItem or the first row as a clsDriReturnItem. Filters come
' from SqlParameter objects: each parameter name, minus its '@', is used as the column name and
' also as the placeholder. The Like variants compare string values with LIKE and all other values
' with equality. The Sort variants pass the caller's ORDER BY text through CheckOrderBy before
' appending it. GetRecordLike opens its own connection from
' ApplicationVariables.gConnectionString, while the other methods run on the connection the caller
' passes in. Every method rethrows ThreadAbortException as it is and wraps any other failure in an
' ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiReturnItem

#Region "Methods"

#Region "GetRecordLike"

    ''' <summary>
    ''' Gets a typed dataset of records from [iReturnItem] with a LIKE clause.
    ''' </summary>
    ''' <returns>clsDsiReturnItem</returns>
    Friend Shared Function GetRecordLike(
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiReturnItem

        ' Failures in the '@' check below are also caught by the general handler and wrapped
        ' again, so the caller sees an ApplicationException whose inner exception carries the
        ' parameter message.
        Try
            'Build WHERE clause
            Dim strWhereClause As New List(Of String)
            ' The WHERE clause, if any, is appended to this base text, so it must end at the table
            ' name with no trailing clause.
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            For Each spParam As SqlParameter In aspParams
                ' The name must start with '@' because it is used twice: trimmed as the column
                ' name and untrimmed as the parameter placeholder. For example, "@JobID" becomes
                ' "[JobID] = @JobID".
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A String value produces LIKE, so the caller supplies any wildcards in the value.
                ' For example, @SerialNumber = "AB%" gives "[SerialNumber] LIKE @SerialNumber" and
                ' matches serial numbers that begin with AB. Non-string values, including Nothing,
                ' fall to equality.
                If TypeOf spParam.Value Is String Then
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions are combined with AND only. For example, @JobID and @SerialNumber give "
            ' WHERE [JobID] = @JobID AND [SerialNumber] LIKE @SerialNumber". An empty parameter
            ' array leaves the query unfiltered and returns the whole table.
            If strWhereClause.Count > 0 Then strSQL += " WHERE " + Join(strWhereClause.ToArray, " AND ")

            'Create and execute command, fill dataset, and return result
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' This method owns its connection, unlike the overloads below that take one from
                ' the caller.
                scConnection.Open()
                Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                    ' The caller's SqlParameter objects are attached directly to this command's
                    ' collection. A parameter can belong to only one collection at a time, so the
                    ' same instances cannot be added to another command while this one still holds
                    ' them.
                    cmRetrieve.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(cmRetrieve)
                        Dim tblResult As New clsDsiReturnItem
                        ' The rows go into the dataset table named "iReturnItem", which is where
                        ' callers must look for them.
                        daAdapter.Fill(tblResult, "iReturnItem")
                        ' Assigning to the function name sets the return value. The Using blocks
                        ' still dispose the adapter and command before the function exits.
                        GetRecordLike = tblResult
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Rethrown bare so a thread abort is not hidden inside the ApplicationException
            ' wrapper below.
            Throw
        Catch exAll As Exception
            ' The inner exception keeps the original SqlException or other error for diagnosis.
            ' Only its message text is copied into the new message.
            Throw New ApplicationException("clsDbiReturnItem.GetRecord: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

#End Region

#Region "GetDataRow"

    ''' <summary>
    ''' Gets a datarow of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDriReturnItem</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiReturnItem.clsDriReturnItem

        ' Remains Nothing when the query returns no rows, so callers must check for Nothing.
        Dim drqResult As clsDbiReturnItem.clsDriReturnItem = Nothing

        ' Runs on the caller's connection. SqlDataAdapter.Fill opens a closed connection for the
        ' call and restores it afterwards, so either state works here.
        Try
            'Build query command
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Using tblResult As New clsDbiReturnItem.clsDtiReturnItem
                        ' No WHERE clause is added here, so every row of the table is fetched even
                        ' though only one is kept.
                        daAdapter.Fill(tblResult)
                        ' Only the first row is returned. With no WHERE or ORDER BY, the server's
                        ' row order decides which row that is.
                        If tblResult.Rows.Count > 0 Then drqResult = tblResult.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Rethrown unchanged, so aborts pass through without being wrapped.
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

        ' Returns after the Using blocks have disposed the command, adapter and table.
        Return drqResult

    End Function

    ''' <summary>
    ''' Gets a datarow of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDriReturnItem</returns>
    Friend Shared Function GetDataRow(
    ByVal scConnection As SqlConnection,
    ByVal ParamArray aspParams() As SqlParameter) As clsDbiReturnItem.clsDriReturnItem

        ' Stays Nothing when no row matches the filters.
        Dim drqResult As clsDbiReturnItem.clsDriReturnItem = Nothing

        Try
            'Build WHERE clause
            Dim strWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Without the '@' the placeholder would not refer to the parameter, so the
                    ' query is refused before it is sent.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Unlike the Like variants, every condition here is equality, even for string
                ' values. For example, "@SerialNumber" with "AB%" matches only the literal text
                ' AB%.
                strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With several parameters a row must satisfy all of them. With none, the first row of
            ' the whole table is returned.
            If strWhereClause.Count > 0 Then strSQL += " WHERE " + Join(strWhereClause.ToArray, " AND ")

            'Build query command
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                ' Placeholders in the WHERE text bind by name to these same parameter objects, so
                ' names and values travel together.
                cmRetrieve.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Using tblResult As New clsDbiReturnItem.clsDtiReturnItem
                        daAdapter.Fill(tblResult)
                        ' When several rows match, only the first is returned and the rest are
                        ' discarded.
                        If tblResult.Rows.Count > 0 Then drqResult = tblResult.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

        Return drqResult

    End Function

    ''' <summary>
    ''' Gets a datarow of records from [iReturnItem] with a LIKE clause.
    ''' </summary>
    ''' <returns>clsDriReturnItem</returns>
    Friend Shared Function GetDataRowLike(
    ByVal scConnection As SqlConnection,
    ByVal ParamArray aspParams() As SqlParameter) As clsDbiReturnItem.clsDriReturnItem

        ' Returns Nothing when the LIKE and equality filters match no row.
        Dim drqResult As clsDbiReturnItem.clsDriReturnItem = Nothing

        Try
            'Build WHERE clause
            Dim strWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice is made per parameter, so one call can mix LIKE on text columns with
                ' equality on others. For example, @ReturnQty = 3 and @SerialNumber = "X%".
                If TypeOf spParam.Value Is String Then
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions are joined by AND, so each pattern narrows the result further.
            If strWhereClause.Count > 0 Then strSQL += " WHERE " + Join(strWhereClause.ToArray, " AND ")

            'Build query command
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                cmRetrieve.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Using tblResult As New clsDbiReturnItem.clsDtiReturnItem
                        daAdapter.Fill(tblResult)
                        ' The first matching row is kept. Because LIKE patterns often match many
                        ' rows, which row comes back depends on server order.
                        If tblResult.Rows.Count > 0 Then drqResult = tblResult.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

        Return drqResult

    End Function

    ''' <summary>
    ''' Gets a datarow of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDriReturnItem</returns>
    Friend Shared Function GetDataRow(
    ByVal scConnection As SqlConnection,
    ByVal guidReturnItemID As Guid) As clsDbiReturnItem.clsDriReturnItem

        Dim drqResult As clsDbiReturnItem.clsDriReturnItem = Nothing

        Try
            'Build command
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the parameter's SQL type from the Guid argument.
                cmRetrieve.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Using tblResult As New clsDbiReturnItem.clsDtiReturnItem
                        daAdapter.Fill(tblResult)
                        ' If more than one row carries this ID, only the first is returned. If
                        ' none does, the result stays Nothing.
                        If tblResult.Rows.Count > 0 Then drqResult = tblResult.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

        ' Returns Nothing when no row has the given ID.
        Return drqResult

    End Function

#End Region

#Region "GetDataTable"

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build query command
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            ' The query has no filter, so the returned table holds every row of [iReturnItem].
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    ' Not wrapped in Using because the table is returned and the caller takes
                    ' ownership of it.
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    daAdapter.Fill(tblResult)
                    ' Returning inside the Using blocks still disposes the adapter and the command
                    ' first.
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTableSort(
    ByVal strOrderBy As String,
    ByVal scConnection As SqlConnection) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build query command
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            ' CheckOrderBy throws on text it does not accept. That exception is caught below and
            ' wrapped again in another ApplicationException.
            strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    ' The sort is done by the server, so the rows arrive in the requested order.
                    daAdapter.Fill(tblResult)
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTable(
    ByVal scConnection As SqlConnection,
    ByVal ParamArray aspParams() As SqlParameter) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build WHERE clause
            Dim strWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Equality only: string values are matched exactly here, with no wildcards.
                strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' An empty parameter array gives the unfiltered table.
            If strWhereClause.Count > 0 Then strSQL += " WHERE " + Join(strWhereClause.ToArray, " AND ")

            'Build query command
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                cmRetrieve.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    ' Handed to the caller undisposed, along with ownership of it.
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    daAdapter.Fill(tblResult)
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTableSort(
    ByVal strOrderBy As String,
    ByVal scConnection As SqlConnection,
    ByVal ParamArray aspParams() As SqlParameter) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build WHERE clause
            Dim strWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Equality only, the same as the unsorted GetDataTable overload.
                strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strWhereClause.Count > 0 Then strSQL += " WHERE " + Join(strWhereClause.ToArray, " AND ")
            ' ORDER BY must follow the WHERE clause in SQL, so it is appended only after the
            ' filters have been joined.
            strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)

            'Build query command
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                ' The parameter objects are attached only after the SQL text is complete. The
                ' ORDER BY text itself is never parameterized; it is only checked.
                cmRetrieve.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    daAdapter.Fill(tblResult)
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem] with a LIKE clause.
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTableLike(
    ByVal scConnection As SqlConnection,
    ByVal ParamArray aspParams() As SqlParameter) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build WHERE clause
            Dim strWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values use LIKE with caller-supplied wildcards, and other values use
                ' equality.
                If TypeOf spParam.Value Is String Then
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' An empty array gives the unfiltered table, the same as GetDataTable without
            ' parameters.
            If strWhereClause.Count > 0 Then strSQL += " WHERE " + Join(strWhereClause.ToArray, " AND ")

            'Build query command
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                cmRetrieve.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    daAdapter.Fill(tblResult)
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem] with a LIKE clause.
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTableLikeSort(
    ByVal strOrderBy As String,
    ByVal scConnection As SqlConnection,
    ByVal ParamArray aspParams() As SqlParameter) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build WHERE clause
            Dim strWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]" ' Optional sql Where statement may need to be used
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Mixed filters are allowed. For example, @JobID as a Guid uses equality while
                ' @SerialNumber = "%7" uses LIKE.
                If TypeOf spParam.Value Is String Then
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhereClause.Count > 0 Then strSQL += " WHERE " + Join(strWhereClause.ToArray, " AND ")
            ' Validated before execution, so an invalid ORDER BY fails without touching the
            ' database.
            strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)

            'Build query command
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                cmRetrieve.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    ' The rows come back already sorted by the server in the validated order.
                    daAdapter.Fill(tblResult)
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTable(
    ByVal scConnection As SqlConnection,
    ByVal guidReturnItemID As Guid) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build query command
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                ' The single parameter name must match the @ReturnItemID placeholder in the text
                ' above.
                cmRetrieve.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    ' May hold zero rows when the ID is not found. Unlike GetDataRow, this does
                    ' not return Nothing.
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    daAdapter.Fill(tblResult)
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Gets a datatable of records from [iReturnItem].
    ''' </summary>
    ''' <returns>clsDtiReturnItem</returns>
    Friend Shared Function GetDataTableSort(
    ByVal strOrderBy As String,
    ByVal scConnection As SqlConnection,
    ByVal guidReturnItemID As Guid) As clsDbiReturnItem.clsDtiReturnItem

        Try
            'Build query command
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID ORDER BY " + CheckOrderBy(strOrderBy)
            Using cmRetrieve As New SqlCommand(strSQL, scConnection)
                ' Only the ID is parameterized. The ORDER BY part reaches SQL as validated text.
                cmRetrieve.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                Using daAdapter As New SqlDataAdapter(cmRetrieve)
                    Dim tblResult As New clsDbiReturnItem.clsDtiReturnItem
                    daAdapter.Fill(tblResult)
                    Return tblResult
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & exAll.Message, exAll)
        End Try

    End Function

#End Region

#Region "Helpers"

    ''' <summary>
    ''' Accepts an ORDER BY list only if it names columns of [iReturnItem], each optionally ASC or DESC.
    ''' </summary>
    ''' <returns>The ORDER BY list unchanged.</returns>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' Matches one sort item: an optional "iReturnItem." prefix with or without brackets, then
        ' one of the seven selected column names, optionally bracketed, then optional ASC or DESC
        ' after whitespace.
        Dim strColumn As String = "(\[?iReturnItem\]?\.)?\[?(ReturnItemID|ReturnDate|ContactID|JobID|InventoryID|SerialNumber|ReturnQty)\]?(\s+(ASC|DESC))?"
        ' Anchored with ^ and $ so the whole string must be a comma-separated list of such items.
        ' For example, " ReturnDate DESC, [JobID] " passes, but "ReturnQty * 2" fails.
        Dim strPattern As String = "^\s*" & strColumn & "\s*(,\s*" & strColumn & "\s*)*$"
        ' Nothing is rejected explicitly. An empty or all-whitespace string fails the pattern
        ' because at least one column is required. IgnoreCase lets "returndate desc" pass.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, strPattern, RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' Returned exactly as given, not rebuilt, so the caller's spacing, casing and brackets go
        ' into the SQL text.
        Return strOrderBy

    End Function

#End Region

#End Region

End Class
