' Shared query helpers read the five columns of the iPickingSlip table into a clsDsiPickingSlip
' dataset, a clsDtiPickingSlip table or a single clsDriPickingSlip row. Each method builds one
' SELECT text and may add a WHERE clause whose column names come from the SqlParameter names. It
' may also append a caller-supplied ORDER BY, which must first pass a character whitelist. The
' text then runs through a SqlDataAdapter on the connection the caller passes in. The row and
' table methods also take the caller's transaction so they can read inside it. Every method
' rethrows ThreadAbortException unchanged and wraps any other failure in an ApplicationException
' that keeps the original as InnerException.
Imports System.data.sqlclient
Imports CyrofenInventoryBusinessFramework.CyrofenHelper
Imports System.Xml.Serialization
Imports System.Management
Imports System.Text.RegularExpressions
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win

Partial Friend Class clsDbiPickingSlip


    '''<summary>
    ''' Fills a "clsDsiPickingSlip" dataset with data from the iPickingSlip table.
    '''</summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingSlip
        ' The conditions are built first and the ORDER BY goes last, because T-SQL needs WHERE
        ' before ORDER BY; for example, strOrderBy "[PickingSlipNo] DESC" with @PickingSlipTitle =
        ' "P%" gives "... FROM [iPickingSlip] WHERE [PickingSlipTitle] LIKE @PickingSlipTitle
        ' ORDER BY [PickingSlipNo] DESC".
        Try

            'CREATE THE SELECT
            Dim lstConditions As New List(Of String)
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"
            'PUT CONDITIONS IN FOR THE PARAMS
            For Each spParam As SqlClient.SqlParameter In aspParams

                ' Each parameter name, minus its '@', doubles as the column name, so it must be
                ' "@" plus an exact column of iPickingSlip, such as "@PickingSlipNo"; a name
                ' without the prefix is rejected here before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values get LIKE so the caller can put % and _ wildcards in the value
                ' itself, and a string without wildcards then matches much like equality. Any
                ' other value type, DBNull included, gets "=", and under SQL Server's default
                ' ANSI_NULLS setting a comparison with NULL matches no rows.
                If TypeOf spParam.Value Is String Then
                    ' Trim removes '@' from both ends of the name, so "@PickingSlipTitle" becomes
                    ' the bracketed column [PickingSlipTitle], while the placeholder after LIKE
                    ' keeps its '@'.
                    lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' All conditions are joined with AND, and an empty ParamArray adds no WHERE, so every
            ' row is returned; @PickingSlipNo = 7 plus @PickingSlipTitle = "A%" gives "WHERE
            ' [PickingSlipNo] = @PickingSlipNo AND [PickingSlipTitle] LIKE @PickingSlipTitle".
            If lstConditions.Count > 0 Then strSelect &= " WHERE " & _
            Join(lstConditions.ToArray, " AND ")

            'CHECK THE SORT EXPRESSION
            If Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
                ' strOrderBy goes into the SQL text unparameterized, so it must be non-empty and
                ' hold only word characters, whitespace, square brackets, commas and periods.
                ' "[PickingSlipNo] DESC, PickingSlipTitle" passes, while any quote, semicolon,
                ' hyphen or parenthesis lands here. A Nothing value makes Regex.IsMatch throw, and
                ' the general Catch wraps that.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            strSelect &= " ORDER BY " & strOrderBy

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection)

                'ADD PARAMS
                scmCommand.Parameters.AddRange(aspParams)

                'FILL THE DATASET
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' Fill opens the connection itself if it is closed and closes it again
                    ' afterwards, and an already open connection stays open; naming the source
                    ' table "iPickingSlip" maps the rows into the dataset's table of that name
                    ' rather than a default "Table".
                    GetDataSetLikeSort = New clsDsiPickingSlip
                    sdaAdapter.Fill(GetDataSetLikeSort, "iPickingSlip")
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            ' Rethrowing as-is keeps thread aborts from being wrapped as data errors by the
            ' general catch below.
            Throw

        Catch Exp As Exception
            ' The wrapper adds a method label and the table name in front of the original message
            ' and keeps the original exception as InnerException.
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function

    '''<summary>
    ''' Fills a "clsDsiPickingSlip" dataset with a single PickingSlip record.
    '''</summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipID As Long) As clsDsiPickingSlip
        ' Looks up rows by PickingSlipID through a typed parameter rather than concatenated text.
        ' No transaction is passed, so the command only runs on a connection without a pending
        ' local transaction, because SqlCommand throws otherwise.
        Try

            'CREATE THE SELECT
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]" & _
                                      " WHERE [PickingSlipID] = @PickingSlipID"

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection)

                'ADD THE PARAMS
                scmCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

                'FILL THE DATASET
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataSet = New clsDsiPickingSlip
                    ' An id with no match leaves the dataset's iPickingSlip table empty rather
                    ' than returning Nothing, so callers check the row count.
                    sdaAdapter.Fill(GetDataSet, "iPickingSlip")
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function


    ''' <summary>
    ''' Performs the same single-id lookup as GetDataSet and appends a validated ORDER BY after the
    ''' WHERE clause; the sort only orders the rows that share the given PickingSlipID.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipID As Long) As clsDsiPickingSlip
        Try

            'CHECK THE SORT EXPRESSION
            If Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
                ' Uses the same whitelist as the other sorting methods: letters, digits,
                ' underscore, whitespace, brackets, commas and periods, with at least one
                ' character.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            'CREATE THE SELECT
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]" & _
                                      " WHERE [PickingSlipID] = @PickingSlipID" & _
                                      " ORDER BY " & strOrderBy

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection)

                'ADD THE PARAMS
                scmCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

                'FILL THE DATASET
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataSetSort = New clsDsiPickingSlip
                    sdaAdapter.Fill(GetDataSetSort, "iPickingSlip")
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function

    '''<summary>
    ''' Fills a "clsDsiPickingSlip" dataset with a single PickingSlipRecord, based on the primary key.
    '''</summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipID As Long) As clsDsiPickingSlip
        ' Issues the same query as GetDataSet(connection, id) and fills the same kind of dataset;
        ' only the method label in the wrapped error message differs.
        Try

            'CREATE THE SELECT
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]" & _
                                      " WHERE [PickingSlipID] = @PickingSlipID"

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection)

                'ADD THE PARAMS
                scmCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

                'FILL THE DATASET
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    GetRecord = New clsDsiPickingSlip
                    sdaAdapter.Fill(GetRecord, "iPickingSlip")
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetRecord: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function


    '''<summary>
    ''' Fills a "clsDsiPickingSlip" dataset with selected PickingSlip records.
    '''</summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingSlip
        ' This is the exact-match counterpart of GetRecordLike: every parameter, string or not,
        ' becomes "[Column] = @Column", so a value of "A%" matches only the literal text A%.
        Try

            'CREATE THE SELECT
            Dim lstConditions As New List(Of String)
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"

            'PUT CONDITIONS IN FOR THE PARAMS
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' With @PickingSlipID = 3 and @PickingSlipNo = "PS1", this builds "[PickingSlipID]
                ' = @PickingSlipID" and "[PickingSlipNo] = @PickingSlipNo", which are later joined
                ' with AND.
                lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Without parameters there is no WHERE, and the whole table is loaded into the
            ' dataset.
            If lstConditions.Count > 0 Then strSelect &= " WHERE " & _
            Join(lstConditions.ToArray, " AND ")

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection)

                'ADD PARAMS
                scmCommand.Parameters.AddRange(aspParams)

                'FILL THE DATASET
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' The caller's parameter objects were attached to the command, so their names
                    ' must match the placeholders written into the WHERE text exactly, or SQL
                    ' Server reports an undeclared variable.
                    GetRecord = New clsDsiPickingSlip
                    sdaAdapter.Fill(GetRecord, "iPickingSlip")
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetRecord: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' This is the pattern-matching counterpart of GetRecord: string-valued parameters compare with
    ''' LIKE and others with "=", and the results fill a clsDsiPickingSlip dataset with no ORDER BY.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingSlip
        Try

            'CREATE THE SELECT
            Dim lstConditions As New List(Of String)
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"

            'PUT CONDITIONS IN FOR THE PARAMS
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' For example, @PickingSlipTitle = "%urgent%" yields "[PickingSlipTitle] LIKE
                ' @PickingSlipTitle", while a Long @PickingSlipID = 12 yields "[PickingSlipID] =
                ' @PickingSlipID".
                If TypeOf spParam.Value Is String Then
                    lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstConditions.Count > 0 Then strSelect &= " WHERE " & _
            Join(lstConditions.ToArray, " AND ")

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection)

                'ADD PARAMS
                scmCommand.Parameters.AddRange(aspParams)

                'FILL THE DATASET
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    GetRecordLike = New clsDsiPickingSlip
                    sdaAdapter.Fill(GetRecordLike, "iPickingSlip")
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetRecord: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function


    '''<summary>
    ''' Returns a single PickingSlipDataRow with selected PickingSlip data.
    '''</summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbiPickingSlip.clsDriPickingSlip
        ' Reads the whole table inside the caller's transaction and keeps only the first row. With
        ' no ORDER BY, the server decides which row comes first. stTransaction must be the
        ' transaction open on scConnection, or Nothing when none is open.
        Try

            'CREATE THE SELECT
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

                'FILL THE DATATABLE
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiPickingSlip As New clsDbiPickingSlip.clsDtiPickingSlip
                        ' When the query returns no rows, the function result is never assigned
                        ' and the caller gets Nothing; when it returns several rows, only the
                        ' first is returned.
                        sdaAdapter.Fill(dtiPickingSlip)

                        'CHECK IF EMPTY
                        If dtiPickingSlip.Rows.Count > 0 Then GetDataRow = dtiPickingSlip.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function

    ''' <summary>
    ''' Performs an exact-match lookup inside the caller's transaction: each parameter becomes an
    ''' "=" condition, all are ANDed, and only the first matching row is returned, or Nothing if
    ''' none match.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiPickingSlip.clsDriPickingSlip
        Try

            'CREATE THE SELECT
            Dim lstConditions As New List(Of String)
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"

            'PUT CONDITIONS IN FOR THE PARAMS
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Every value uses "=", strings included, so unlike GetDataRowLike no wildcard
                ' matching happens here.
                lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Without parameters, this returns the first row of the whole table, as the
            ' parameterless overload does.
            If lstConditions.Count > 0 Then strSelect &= " WHERE " & _
            Join(lstConditions.ToArray, " AND ")


            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

                'ADD PARAMETERS
                scmCommand.Parameters.AddRange(aspParams)

                'FILL THE DATATABLE
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiPickingSlip As New clsDbiPickingSlip.clsDtiPickingSlip
                        sdaAdapter.Fill(dtiPickingSlip)

                        'CHECK IF EMPTY
                        If dtiPickingSlip.Rows.Count > 0 Then GetDataRow = dtiPickingSlip.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function
    ''' <summary>
    ''' Works like the parameter overload of GetDataRow except that string values compare with LIKE.
    ''' A pattern such as "PS%" returns the first row whose column starts with PS, with no defined
    ''' choice when several rows match.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiPickingSlip.clsDriPickingSlip
        Try

            'CREATE THE SELECT
            Dim lstConditions As New List(Of String)
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"

            'PUT CONDITIONS IN FOR THE PARAMS
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' A non-string value, such as a Long id, still gets an exact "=" condition, so one
                ' call can mix exact and pattern filters.
                If TypeOf spParam.Value Is String Then
                    lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstConditions.Count > 0 Then strSelect &= " WHERE " & _
            Join(lstConditions.ToArray, " AND ")


            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

                'ADD PARAMETERS
                scmCommand.Parameters.AddRange(aspParams)

                'FILL THE DATATABLE
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiPickingSlip As New clsDbiPickingSlip.clsDtiPickingSlip
                        sdaAdapter.Fill(dtiPickingSlip)

                        'CHECK IF EMPTY
                        If dtiPickingSlip.Rows.Count > 0 Then GetDataRowLike = dtiPickingSlip.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function
    '''<summary>
    ''' Returns a single PickingSlipDataRow with a specific PickingSlipID.
    '''</summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPickingSlipID As Long) As clsDbiPickingSlip.clsDriPickingSlip
        ' Looks up rows by id inside the caller's transaction; AddWithValue infers bigint from the
        ' Long argument. Returns the first row with that PickingSlipID, or Nothing when there is
        ' none.
        Try

            'CREATE THE SELECT
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]" & _
                                      " WHERE [PickingSlipID] = @PickingSlipID"

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

                'ADD THE PARAMETERS
                scmCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

                'FILL THE DATATABLE
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiPickingSlip As New clsDbiPickingSlip.clsDtiPickingSlip
                        sdaAdapter.Fill(dtiPickingSlip)

                        'CHECK IF EMPTY
                        If dtiPickingSlip.Rows.Count > 0 Then GetDataRow = dtiPickingSlip.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function

    '''<summary>
    ''' Returns a clsDtiPickingSlip datatable with all PickingSlip data.
    '''</summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbiPickingSlip.clsDtiPickingSlip
        ' Loads every row of iPickingSlip into a fresh typed table inside the caller's
        ' transaction; an empty table yields an empty clsDtiPickingSlip, not Nothing.
        Try

            'CREATE THE SELECT
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

                'FILL THE DATATABLE
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' A new table is created on every call, so each result is independent of
                    ' earlier calls and of the caller's other tables.
                    GetDataTable = New clsDbiPickingSlip.clsDtiPickingSlip
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function
    '''<summary>
    ''' Returns a clsDtiPickingSlip datatable with all PickingSlip data.
    '''</summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbiPickingSlip.clsDtiPickingSlip
        ' The sort check runs before the SELECT text is built, so an invalid expression throws
        ' before any database work happens.
        Try

            'CHECK THE SORT EXPRESSION
            If Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then
                ' This is reached for an empty expression or any character outside the whitelist,
                ' for example "PickingSlipNo DESC;" because of the semicolon.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            'CREATE THE SELECT
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]" & _
                                      " ORDER BY " & strOrderBy

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

                'FILL THE DATATABLE
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' The validated ORDER BY decides the order of Rows in the returned table,
                    ' which the unsorted GetDataTable leaves to the server.
                    GetDataTableSort = New clsDbiPickingSlip.clsDtiPickingSlip
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function

    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiPickingSlip.clsDtiPickingSlip
        Try

            'CREATE THE SELECT
            Dim lstConditions As New List(Of String)
            Dim strSelect As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], " & _
                                      "[PickingSlipNote], [PickingSlipNo] " & _
                                      "FROM [iPickingSlip]"

            'PUT CONDITIONS IN FOR THE PARAMS
            For Each spParam As SqlClient.SqlParameter In aspParams

                ' A name without the leading '@' would produce an invalid placeholder in the WHERE
                ' text, so it is rejected here before the command is created.
                If Not spParam.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters, this returns the same rows as the parameterless GetDataTable.
            If lstConditions.Count > 0 Then strSelect &= " WHERE " & _
            Join(lstConditions.ToArray, " AND ")

            'SEND THE SELECT COMMAND
            Using scmCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

                'ADD PARAMETERS
                scmCommand.Parameters.AddRange(aspParams)

                'FILL THE DATATABLE
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataTable = New clsDbiPickingSlip.clsDtiPickingSlip
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch Exp As System.Threading.ThreadAbortException
            Throw

        Catch Exp As Exception
            ' The wrapped message carries the method label and the table name, and InnerException
            ' keeps the underlying SqlException or validation error.
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: " & _
            "Error retrieving data from table ""iPickingSlip"": " & _
            Exp.Message, Exp)
        End Try
    End Function

End Class
