' Reads rows of the iInventoryNewJobItem table from SQL Server, returning either a
' clsDsiInventoryNewJobItem dataset or a single typed row. Every query selects the same six
' columns from that table. The overloads differ only in how the WHERE and ORDER BY clauses are
' formed: no filter, a fixed ID parameter, an equality test for each caller-supplied SqlParameter,
' or LIKE for string-valued parameters. Every dataset method opens its own connection from the
' shared gConnectionString and fills the dataset table named iInventoryNewJobItem, while
' GetDataRow works on a connection the caller passes in. The sort variants pass the caller's ORDER
' BY text through CheckOrderBy before appending it, and any failure other than a thread abort is
' rethrown as an ApplicationException with the original exception as InnerException.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryNewJobItem

#Region "Methods"


    ''' <summary>
    ''' Returns every row of iInventoryNewJobItem with no filter and no ORDER BY, so the row order
    ''' is whatever the server returns. An empty table yields a dataset whose iInventoryNewJobItem
    ''' table has no rows, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim strSQL As String
        ' Assigned only inside the Try. Any exception before the assignment leaves the method
        ' through one of the Catch blocks, so the Return at the end is reached only once a filled
        ' dataset exists.
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        ' Failures in building the command, opening the connection or filling the dataset are all
        ' caught below. Except for a thread abort, callers see an ApplicationException wrapping
        ' the SqlException or other error, not the raw exception.
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                ' The connection is opened before the command is built. The explicit Close further
                ' down runs only on success, while leaving the Using block closes and disposes the
                ' connection on every path, including a thrown exception.
                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so the caller still sees a
            ' ThreadAbortException instead of having it wrapped in an ApplicationException by the
            ' general handler below.
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function


    ''' <summary>
    ''' Runs the same unfiltered query as GetDataSet() with the caller's text appended verbatim
    ''' after ORDER BY. For example, strOrderBy "[NewJobNo], [NewJobItemNo] DESC" ends the SQL with
    ''' " ORDER BY [NewJobNo], [NewJobItemNo] DESC". The text must therefore be valid ORDER BY
    ''' syntax for the six selected columns.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        Try
            ' CheckOrderBy runs first, before any SQL is built or any connection is opened. Any
            ' exception it raises for the order text is wrapped by the general Catch below, like
            ' every other failure.
            CheckOrderBy(strOrderBy)

            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]" _
                        & " ORDER BY " & strOrderBy

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                ' Each call opens its own connection, so no connection state is shared between
                ' these methods; the only shared input is the gConnectionString value.
                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function


    ''' <summary>
    ''' Filters with one equality test per parameter and joins the tests with AND. The column comes
    ''' from the parameter name without its '@' and the value from the parameter itself. With no
    ''' parameters the query has no WHERE clause and returns every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim astrWhere As New List(Of String)
        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        '--------------------------------------------------------------------------------------------------------------
        ' Declare Local Variables
        '--------------------------------------------------------------------------------------------------------------
        Dim objParam As SqlParameter
        ' Everything below, including the name check on each parameter, sits inside the Try, so
        ' every error reaches the caller as an ApplicationException.
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Build sql WHERE clause
            '--------------------------------------------------------------------------------------------------------------
            For Each objParam In aspParams
                ' The name must start with '@' because it serves twice: as the SQL placeholder,
                ' and, stripped of '@', as the bracketed column name.
                If Not objParam.ParameterName.StartsWith("@") Then
                    ' Raised inside the Try, so the caller receives a second ApplicationException
                    ' whose InnerException is this one, and whose message repeats this text after
                    ' the generic prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If
                ' Example: a parameter named "@NewJobNo" adds "[NewJobNo] = @NewJobNo". Trim
                ' removes '@' from both ends, so "@@NewJobNo" also maps to [NewJobNo]. The column
                ' is taken only from the name, so the name must match a column of
                ' iInventoryNewJobItem or the server rejects the query.
                astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
            Next
            ' With zero parameters astrWhere stays empty and no WHERE keyword is appended, so the
            ' SQL remains a plain select of the whole table.
            If astrWhere.Count > 0 Then
                ' Example: parameters @NewJobNo and @NewJobItemNo produce " WHERE [NewJobNo] =
                ' @NewJobNo AND [NewJobItemNo] = @NewJobItemNo", so a row must satisfy every test.
                strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    ' The caller's own SqlParameter objects are added, and they supply the values
                    ' for the placeholders written into the WHERE clause. A SqlParameter can sit
                    ' in only one parameter collection at a time, so each call needs parameter
                    ' objects that have not been added to another command.
                    mscmdCommand.Parameters.AddRange(aspParams)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Builds the same equality filter as GetDataSet(ParamArray) and then appends the caller's
    ''' ORDER BY text. The order text comes first in the signature because a ParamArray has to be
    ''' the last parameter.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim astrWhere As New List(Of String)
        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        '--------------------------------------------------------------------------------------------------------------
        ' Declare Local Variables
        '--------------------------------------------------------------------------------------------------------------
        Dim objParam As SqlParameter
        ' The name checks, the CheckOrderBy call and the query all run inside this Try, so each of
        ' them surfaces to the caller as the same wrapped ApplicationException.
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Build sql WHERE clause
            '--------------------------------------------------------------------------------------------------------------
            For Each objParam In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If
                astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
            Next
            If astrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If
            ' The order text is checked only after the WHERE clause is built, but before anything
            ' is sent. ORDER BY has to follow WHERE in the SQL text, which is why it is appended
            ' last.
            CheckOrderBy(strOrderBy)
            ' Example: parameter @NewJobNo with strOrderBy "[NewJobItemNo]" gives "... FROM
            ' [iInventoryNewJobItem] WHERE [NewJobNo] = @NewJobNo ORDER BY [NewJobItemNo]". With
            ' no parameters it gives just the table select followed by ORDER BY.
            strSQL &= " ORDER BY " & strOrderBy

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    ' The parameters are added after the SQL text is final. Placeholders in the
                    ' text are matched to parameters by name, so the order of aspParams does not
                    ' change the result.
                    mscmdCommand.Parameters.AddRange(aspParams)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Works like GetDataSet(ParamArray), except that parameters holding a String value are
    ''' compared with LIKE. Callers therefore place any % or _ wildcards in the value itself; all
    ''' other values still use equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim astrWhere As New List(Of String)
        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        '--------------------------------------------------------------------------------------------------------------
        ' Declare Local Variables
        '--------------------------------------------------------------------------------------------------------------
        Dim objParam As SqlParameter
        ' The tests below choose between LIKE and '=' per parameter, so one call can mix pattern
        ' matches and exact matches across different columns.
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Build sql WHERE clause
            '--------------------------------------------------------------------------------------------------------------
            For Each objParam In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value: a String picks LIKE, while a
                ' number, a date, DBNull or Nothing falls through to '='. The declared SqlDbType
                ' of the parameter plays no part.
                If TypeOf objParam.Value Is String Then
                    ' Example: @NewJobNo with Value "12%" adds "[NewJobNo] LIKE @NewJobNo", which
                    ' matches job numbers starting with 12. A string with no wildcard characters
                    ' matches like an equality test under LIKE.
                    astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)
                Else
                    ' Example: @NewJobItemQty with Value 5 adds "[NewJobItemQty] =
                    ' @NewJobItemQty".
                    astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
                End If
            Next
            If astrWhere.Count > 0 Then
                ' Example: the two parameters above give " WHERE [NewJobNo] LIKE @NewJobNo AND
                ' [NewJobItemQty] = @NewJobItemQty", so a row must match the pattern and the
                ' quantity.
                strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    ' The parameter values reach the server as parameters, so the wildcard
                    ' characters inside a String value are read by LIKE and are not part of the
                    ' SQL text.
                    mscmdCommand.Parameters.AddRange(aspParams)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filter of GetDataSetLike with the caller's ORDER BY text. The
    ''' text is checked after the filter is built and appended last, as in GetDataSetSort(String,
    ''' ParamArray).
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim astrWhere As New List(Of String)
        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        '--------------------------------------------------------------------------------------------------------------
        ' Declare Local Variables
        '--------------------------------------------------------------------------------------------------------------
        Dim objParam As SqlParameter
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Build sql WHERE clause
            '--------------------------------------------------------------------------------------------------------------
            For Each objParam In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If
                ' The same runtime-type test as in GetDataSetLike: only a String Value turns into
                ' LIKE.
                If TypeOf objParam.Value Is String Then
                    astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)
                Else
                    astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
                End If
            Next
            If astrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If
            ' This check follows the name checks, so a parameter missing its '@' is reported
            ' before any problem with the order text.
            CheckOrderBy(strOrderBy)
            ' Example: @NewJobNo = "7%" with strOrderBy "[NewJobItemNo]" gives "... WHERE
            ' [NewJobNo] LIKE @NewJobNo ORDER BY [NewJobItemNo]".
            strSQL &= " ORDER BY " & strOrderBy

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    mscmdCommand.Parameters.AddRange(aspParams)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Selects the rows whose InventoryNewJobItemID equals the given value. If no row matches, the
    ''' dataset's iInventoryNewJobItem table is empty; no exception is raised.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngInventoryNewJobItemID As Int64) As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]" _
                        & " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    ' AddWithValue infers the SQL type from the Int64 argument, so the ID is sent
                    ' as a bigint parameter and never spliced into the SQL text.
                    mscmdCommand.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' The ID lookup with an ORDER BY appended. Overload resolution picks this version over the
    ''' ParamArray one when the second argument is a number rather than SqlParameter objects.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryNewJobItemID As Int64) As clsDsiInventoryNewJobItem
        ' purpose to fetch a dataset from the iInventorynewjobtem table

        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        Try
            ' Checked before the SQL text is assembled, as in GetDataSetSort(String), so an order
            ' text that CheckOrderBy rejects stops the call before any connection is opened.
            CheckOrderBy(strOrderBy)

            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]" _
                        & " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID" _
                        & " ORDER BY " & strOrderBy

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    ' The placeholder and the parameter use the same name,
                    ' "@InventoryNewJobItemID", and that name must stay identical in both places.
                    mscmdCommand.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Runs the same ID query as GetDataSet(Int64) and likewise returns the whole dataset, not a
    ''' row. Callers read the matching row, if any, from its iInventoryNewJobItem table. Only the
    ''' method name in the error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngInventoryNewJobItemID As Int64) As clsDsiInventoryNewJobItem
        ' purpose to fetch a record from the iInventorynewjobtem table

        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        ' A failure here is reported with "GetRecord" in the message, which tells its errors apart
        ' from the GetDataSet overloads that share the same query.
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]" _
                        & " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    mscmdCommand.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetRecord: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Builds the same equality WHERE clause as GetDataSet(ParamArray) and returns every matching
    ''' row in the dataset, not only one. With no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem
        ' purpose to fetch a record from the iInventorynewjobtem table

        Dim astrWhere As New List(Of String)
        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        '--------------------------------------------------------------------------------------------------------------
        ' Declare Local Variables
        '--------------------------------------------------------------------------------------------------------------
        Dim objParam As SqlParameter
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Build sql WHERE clause
            '--------------------------------------------------------------------------------------------------------------
            For Each objParam In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If
                ' Each parameter adds its own test. Filtering one column on two values therefore
                ' needs two distinct parameter names, and that is only possible when both names
                ' trim to that same column.
                astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
            Next
            If astrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    ' As in the other ParamArray methods, these parameter objects are attached to
                    ' this command, so a caller reusing them must create new ones for the next
                    ' call.
                    mscmdCommand.Parameters.AddRange(aspParams)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetRecord: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Uses the same LIKE-or-equality filter as GetDataSetLike, but reports errors under GetRecord.
    ''' Every matching row is returned in the dataset.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem
        ' purpose to fetch a record from the iInventorynewjobtem table

        Dim astrWhere As New List(Of String)
        Dim strSQL As String
        Dim mdsDataSet As clsDsiInventoryNewJobItem

        '--------------------------------------------------------------------------------------------------------------
        ' Declare Local Variables
        '--------------------------------------------------------------------------------------------------------------
        Dim objParam As SqlParameter
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Build sql WHERE clause
            '--------------------------------------------------------------------------------------------------------------
            For Each objParam In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If
                ' LIKE applies only when Value already holds a String. A numeric Value against a
                ' text column gets '=' instead, so pattern matching needs the pattern supplied as
                ' a String.
                If TypeOf objParam.Value Is String Then
                    astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)
                Else
                    astrWhere.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
                End If
            Next
            If astrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            '--------------------------------------------------------------------------------------------------------------
            ' Open database connection
            '--------------------------------------------------------------------------------------------------------------
            Using mscConnection As New SqlConnection(gConnectionString)

                mscConnection.Open()

                ' Build sql command object
                Using mscmdCommand As New SqlCommand(strSQL, mscConnection)
                    mscmdCommand.Parameters.AddRange(aspParams)

                    ' Build sql adapter object
                    Using msdaAdapter As New SqlDataAdapter(mscmdCommand)
                        ' Build blank dataset object
                        mdsDataSet = New clsDsiInventoryNewJobItem

                        ' Fill dataset object
                        msdaAdapter.Fill(mdsDataSet, "iInventoryNewJobItem")
                    End Using
                End Using

                ' Tidy up objects
                mscConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' throw new application exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetRecord: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try

        ' Return dataset object
        Return mdsDataSet

    End Function

    ''' <summary>
    ''' Reads the whole table over the caller's connection into a new typed table and returns that
    ''' table's first row, or Nothing if the table is empty. The query has no ORDER BY, so which row
    ''' comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiInventoryNewJobItem.clsDriInventoryNewJobItem
        ' purpose to return the first row of the iInventoryNewJobItem table

        Dim strSQL As String
        ' Starts as Nothing so that the empty-table case returns Nothing rather than a row.
        Dim drlRow As clsDbiInventoryNewJobItem.clsDriInventoryNewJobItem

        '--------------------------------------------------------------------------------------------------------------
        ' Initialise Local Variables
        '--------------------------------------------------------------------------------------------------------------
        drlRow = Nothing
        ' This method never opens, closes or disposes scConnection. The connection stays owned by
        ' the caller, which decides its lifetime and whether it is shared with other commands.
        Try
            '--------------------------------------------------------------------------------------------------------------
            ' Define the main sql string
            '--------------------------------------------------------------------------------------------------------------
            strSQL = "SELECT [InventoryNewJobItemID]" _
                        & ", [InventoryNewJobItemDate]" _
                        & ", [InventoryNewJobItemUserName]" _
                        & ", [NewJobNo]" _
                        & ", [NewJobItemNo]" _
                        & ", [NewJobItemQty]" _
                        & " FROM [iInventoryNewJobItem]"

            '--------------------------------------------------------------------------------------------------------------
            ' Define a command object
            '--------------------------------------------------------------------------------------------------------------
            Using scmdCommand As New SqlCommand(strSQL, scConnection)

                ' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards,
                ' and leaves an already open connection open. Callers may therefore pass the
                ' connection in either state.
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Fills a standalone nested table type rather than a dataset. Every row of
                    ' iInventoryNewJobItem is loaded into it, even though only the first is
                    ' returned.
                    Using dtlTable As New clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem
                        ' Without a table name, Fill loads straight into this typed table, and the
                        ' table creates the row objects that the cast below expects.
                        sdaAdapter.Fill(dtlTable)
                        ' If the table is empty, drlRow keeps its Nothing value and the caller
                        ' gets Nothing. Otherwise row 0 is cast to clsDriInventoryNewJobItem,
                        ' which relies on this typed table producing rows of that type.
                        If dtlTable.Rows.Count > 0 Then
                            ' Read the first row from the datatable
                            drlRow = CType(dtlTable.Rows(0), clsDbiInventoryNewJobItem.clsDriInventoryNewJobItem)
                        End If
                    End Using
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            ' As in the other methods, a thread abort passes through unwrapped.
            Throw
        Catch excError As Exception
            ' Any other failure, including a closed or Nothing scConnection that the command or
            ' adapter refuses, comes back as an ApplicationException naming GetDataRow, with the
            ' original exception as InnerException.
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " & excError.Message, excError)
        End Try
        ' Return datarow object
        Return drlRow

    End Function



#End Region


End Class
