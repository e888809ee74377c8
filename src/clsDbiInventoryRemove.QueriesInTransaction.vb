' Reads rows of the iInventoryRemove table over a connection and transaction that the caller
' supplies. The rows come back either in a clsDtiInventoryRemove table or in a
' clsDsiInventoryRemove data set, under the table name "iInventoryRemove". Every method selects
' the same eleven columns and differs only in how its WHERE and ORDER BY parts are formed: by one
' InventoryRemoveID, by SqlParameter objects turned into equality or LIKE tests joined with AND,
' or not at all. The sorting variants pass the caller's sort text to CheckOrderBy and then append
' it. Apart from a thread abort, each failure is rethrown as an ApplicationException that keeps
' the original as InnerException.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryRemove


    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                                      ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) _
            As clsDbiInventoryRemove.clsDtiInventoryRemove
        Try
            ' Holds one test per parameter, in the order given, so the WHERE text and the attached
            ' parameters match up by name.
            Dim astrWhereClause As New List(Of String)
            ' The column list is spelled out rather than using *, so the filled table receives
            ' exactly these eleven columns in this order.
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Dim spParam As SqlParameter

            For Each spParam In aspParams
                ' The check runs inside the Try, so a missing '@' reaches the caller wrapped by
                ' the general handler, with this message as its InnerException. The '@' is needed
                ' because the name serves both as the SQL placeholder and, once trimmed, as the
                ' column name.
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The branch follows the runtime type of Value, not the parameter's SqlDbType, so
                ' a number stored as a string is tested with LIKE. Values of Nothing or DBNull are
                ' not String and take the = branch.
                If TypeOf spParam.Value Is String Then
                    ' Trim removes '@' from both ends, so "@InventoryRemoveNote" yields
                    ' "[InventoryRemoveNote] LIKE @InventoryRemoveNote".
                    astrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & _
                            "] LIKE " & spParam.ParameterName)
                Else
                    ' A non-string value, such as a Long 42 for @InventoryRemoveID, yields
                    ' "[InventoryRemoveID] = @InventoryRemoveID".
                    astrWhereClause.Add("[" & _
                            spParam.ParameterName.Trim("@"c) & _
                            "] = " & _
                            spParam.ParameterName)
                End If

            Next
            ' Without this check an empty parameter list would leave a bare " WHERE " and the
            ' query would fail; with it, every row is read.
            If astrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhereClause.ToArray, " AND ")
            End If
            ' SqlClient refuses to run a command on a connection that has a pending local
            ' transaction unless that transaction is set, so it is passed here. Running inside it
            ' also lets the read see changes the transaction has not yet committed.
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The same SqlParameter objects that named the columns are attached, so each
                ' placeholder resolves to its value. A SqlParameter can belong to only one
                ' parameter collection, so each call needs fresh objects rather than ones already
                ' used on another command.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Fill the DataTable. 
                    Dim dtTable As New clsDtiInventoryRemove
                    ' Fill opens a closed connection for the read and closes it again, and leaves
                    ' an open one open. A query that matches nothing still returns the table, with
                    ' no rows.
                    sdaAdapter.Fill(dtTable)
                    ' The table is returned from inside the Using blocks; the command and adapter
                    ' are disposed on the way out, while the filled table remains usable.
                    Return dtTable
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            ' Caught on its own so that a thread abort is rethrown unchanged instead of being
            ' wrapped by the general handler below.
            Throw
        Catch Ex As Exception
            ' Every other error is rewrapped with the table name and the original message,
            ' including the parameter-name check above and SQL errors such as an unknown column.
            ' The original is kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same filter rules as GetDataTableLike, then adds ORDER BY with the caller's text.
    ''' The sort text is joined in as raw SQL because column names in ORDER BY cannot be passed as
    ''' parameters. Example: "[InventoryRemoveDate] DESC" gives "... WHERE ... ORDER BY
    ''' [InventoryRemoveDate] DESC".
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                  ByVal scConnection As SqlConnection, _
                                                  ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) _
            As clsDbiInventoryRemove.clsDtiInventoryRemove
        Try
            Dim astrWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Dim spParam As SqlParameter

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    astrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & _
                            "] LIKE " & spParam.ParameterName)
                Else
                    astrWhereClause.Add("[" & _
                            spParam.ParameterName.Trim("@"c) & _
                            "] = " & _
                            spParam.ParameterName)
                End If
            Next
            If astrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhereClause.ToArray, " AND ")
            End If
            ' CheckOrderBy receives the sort text only after every parameter name has passed, so a
            ' bad parameter name is reported first. Any exception it raises is wrapped like the
            ' others.
            CheckOrderBy(strOrderBy)
            ' ORDER BY must follow the WHERE clause in SQL, which is why it is appended only once
            ' the filter is complete.
            strSQL &= " ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Fill the DataTable. 
                    Dim dtTable As New clsDtiInventoryRemove
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the rows whose InventoryRemoveID equals the given value. When none match, an empty
    ''' table is returned rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryRemoveID As Long) _
        As clsDbiInventoryRemove.clsDtiInventoryRemove

        Try
            ' Create Instance of Connection and Command Object
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"
            ' The ID is bound through AddWithValue below, so the Long becomes a bigint parameter
            ' and its value never enters the SQL text.
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Add Parameters to Command Object
                scmdCommand.Parameters.AddWithValue( _
                    "@InventoryRemoveID", _
                    lngInventoryRemoveID)
                ' Create instance of DataAdapter 
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Fill the DataTable. 
                    Dim dtTable As New clsDtiInventoryRemove
                    ' The table is created empty before Fill, so it holds only the rows from this
                    ' query.
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataTable by ID, with the caller's sort text appended. The sort only changes
    ''' the result when more than one row carries that ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryRemoveID As Long) _
        As clsDbiInventoryRemove.clsDtiInventoryRemove

        Try
            ' Here CheckOrderBy runs before any SQL is built, so if it throws, no command is
            ' created.
            CheckOrderBy(strOrderBy)
            ' Create Instance of Connection and Command Object
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Add Parameters to Command Object
                scmdCommand.Parameters.AddWithValue( _
                    "@InventoryRemoveID", _
                    lngInventoryRemoveID)
                ' Create instance of DataAdapter 
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Fill the DataTable. 
                    Dim dtTable As New clsDtiInventoryRemove
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads every row of the table, unfiltered, into a new clsDsiInventoryRemove.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiInventoryRemove

        Dim strSQL As String

        Try
            ' Create Instance of Connection and Command Object
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Create instance of DataAdapter 
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Create and Fill the DataSet
                    Dim dsDataSet As New clsDsiInventoryRemove
                    ' Fill with a table name loads the rows into the data set's table called
                    ' "iInventoryRemove", creating that table if the data set has none by that
                    ' name. The rows are therefore found under that name, not under a default one.
                    sdaAdapter.Fill(dsDataSet, "iInventoryRemove")
                    Return dsDataSet
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try

    End Function

    ''' <summary>
    ''' Works like the unfiltered GetDataSet; since there is no WHERE, the sort text follows the
    ''' FROM clause directly.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiInventoryRemove

        Dim strSQL As String

        Try
            ' The sort text is checked before the SQL string exists, so if CheckOrderBy throws, no
            ' query is sent.
            CheckOrderBy(strOrderBy)
            ' Create Instance of Connection and Command Object
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Create instance of DataAdapter 
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Create and Fill the DataSet
                    Dim dsDataSet As New clsDsiInventoryRemove
                    sdaAdapter.Fill(dsDataSet, "iInventoryRemove")
                    Return dsDataSet
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try

    End Function

    ''' <summary>
    ''' Unlike GetDataSetLike, every parameter becomes an equality test, strings included, so "J1%"
    ''' matches only the literal text J1%. Tests are joined with AND, and no parameters means the
    ''' whole table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) _
            As clsDsiInventoryRemove
        Try
            Dim astrWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trimming the '@' turns the placeholder into the column name:
                ' "@InventoryRemoveSiteName" gives "[InventoryRemoveSiteName] =
                ' @InventoryRemoveSiteName". A name that is not a column fails when the query runs
                ' and is wrapped below.
                astrWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] = " & _
                        spParam.ParameterName)
            Next
            If astrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhereClause.ToArray, " AND ")
            End If
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' This binds the caller's parameters to this command's collection, so each call
                ' needs its own SqlParameter objects.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dContainer As New clsDsiInventoryRemove
                    sdaAdapter.Fill(dContainer, "iInventoryRemove")
                    Return dContainer
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the equality filter of the parameter overload of GetDataSet, then the caller's sort
    ''' text. CheckOrderBy runs only after all parameter names have passed their check.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) _
            As clsDsiInventoryRemove
        Try
            Dim astrWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                astrWhereClause.Add("[" & _
                        spParam.ParameterName.Trim("@"c) & _
                        "] = " & _
                        spParam.ParameterName)
            Next
            If astrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhereClause.ToArray, " AND ")
            End If
            ' Called after the WHERE text is built and before ORDER BY is appended, so the sort
            ' text is checked before it becomes part of the query.
            CheckOrderBy(strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dContainer As New clsDsiInventoryRemove
                    sdaAdapter.Fill(dContainer, "iInventoryRemove")
                    Return dContainer
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' The data-set counterpart of GetDataTableLike: strings are tested with LIKE and other values
    ''' with =, the tests are joined with AND, and the rows are loaded into the data set's
    ''' "iInventoryRemove" table.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) _
            As clsDsiInventoryRemove
        Try
            Dim astrWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' As in the other LIKE variants, the choice follows the runtime type of Value, so
                ' Nothing or DBNull falls to the = branch.
                If TypeOf spParam.Value Is String Then
                    astrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                "] LIKE " & spParam.ParameterName)
                Else
                    astrWhereClause.Add("[" & _
                            spParam.ParameterName.Trim("@"c) & _
                            "] = " & _
                            spParam.ParameterName)
                End If
            Next
            If astrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhereClause.ToArray, " AND ")
            End If
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dContainer As New clsDsiInventoryRemove
                    sdaAdapter.Fill(dContainer, "iInventoryRemove")
                    Return dContainer
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' The data-set counterpart of GetDataTableLikeSort: the filter is built first, then
    ''' CheckOrderBy runs, then ORDER BY is appended.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) _
            As clsDsiInventoryRemove
        Try
            Dim astrWhereClause As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    astrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                "] LIKE " & spParam.ParameterName)
                Else
                    astrWhereClause.Add("[" & _
                            spParam.ParameterName.Trim("@"c) & _
                            "] = " & _
                            spParam.ParameterName)
                End If
            Next
            If astrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(astrWhereClause.ToArray, " AND ")
            End If
            ' The sort text is appended unchanged after CheckOrderBy returns, so whatever it
            ' accepts becomes part of the executed SQL.
            CheckOrderBy(strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dContainer As New clsDsiInventoryRemove
                    sdaAdapter.Fill(dContainer, "iInventoryRemove")
                    Return dContainer
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same query and ID binding as GetDataTable by ID, but the rows are loaded into a
    ''' data set. An ID that matches nothing adds no rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
            ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove

        Dim strSQL As String

        Try
            ' Create Instance of Connection and Command Object
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Add Parameters to Command Object
                scmdCommand.Parameters.AddWithValue( _
                        "@InventoryRemoveID", _
                        lngInventoryRemoveID)
                ' Create instance of DataAdapter 
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Create and Fill the DataSet
                    Dim dsDataSet As New clsDsiInventoryRemove
                    sdaAdapter.Fill(dsDataSet, "iInventoryRemove")
                    Return dsDataSet
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same single-ID query as the ID overload of GetDataSet and returns the result in the
    ''' same form. Only the wrapped error message differs, naming GetRecord.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove
        Dim strSQL As String

        Try
            ' Create Instance of Connection and Command Object
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Add Parameters to Command Object
                scmdCommand.Parameters.AddWithValue( _
                        "@InventoryRemoveID", _
                        lngInventoryRemoveID)
                ' Create instance of DataAdapter 
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' Create and Fill the DataSet
                    Dim dsDataSet As New clsDsiInventoryRemove
                    ' Fills the table named "iInventoryRemove" in a fresh data set, so the result
                    ' holds only rows with the requested ID.
                    sdaAdapter.Fill(dsDataSet, "iInventoryRemove")
                    Return dsDataSet
                End Using
            End Using
        Catch thread As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                    "clsDbiInventoryRemove.GetRecord: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, _
                    Ex)
        End Try

    End Function


End Class
