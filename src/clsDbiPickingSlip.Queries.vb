' Reads picking-slip records from the iPickingSlip table into a typed row, a typed table or a
' typed dataset. Every method selects the same five columns, may add a WHERE clause (from a single
' ID or from the names of the SqlParameter objects passed in), and may add an ORDER BY that
' ValidatePickingSlipOrderBy checks first. Each call opens its own SqlConnection from the shared
' gConnectionString, fills through a SqlDataAdapter and closes everything before returning, so
' calls share no state apart from that string. Failures come back as an ApplicationException that
' wraps the original error, except a thread abort, which is rethrown unchanged.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiPickingSlip

#Region " Methods "

#Region " GetDataRowLike... "
    ''' <summary>
    ''' Returns only the first matching row, or Nothing when none match, so callers must test for
    ''' Nothing. String-valued parameters are compared with LIKE and all others with =, so the
    ''' caller supplies any % or _ wildcards. A string with no wildcard matches much like an
    ''' equality test.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriPickingSlip

        ' *******************************************************************************
        ' Return a single record and object
        ' System
        ' 1. Create a colection of string to hold the where statement
        ' 2. SQL to retrieve the record
        ' 3. Iterate through the parameters
        ' 4. Parameter must start with @ symbol
        ' 5. Add the LIKE or =
        ' 6. Iterate to the next parameter
        ' 7. Add the where statement to the sql
        ' 8. Create a new connection to the database
        ' 9. Open the database connection 
        ' 10. Create a new sql command to query the database with
        ' 11. Add the parameters to the sql command
        ' 12. Create a data adapter
        ' 13. Create a new typed table
        ' 14. Fill the table
        ' 15. If the table returns more than 0 record
        ' 16. Load the fields into the object
        ' 17. Dispose of the table
        ' 18. Dispose of adapter
        ' 19. Dispose of the command
        ' 20. Close the connection
        ' 21. Dispose of the connection
        ' 22. If the no record matched then the object will be nothing
        ' 23. If an application exception occurs then an error has occurred.
        '     Implicitly closes and disposes of the connection
        '     Implicitly disposes of the adapter, command and table
        ' *******************************************************************************

        Dim objPickingSlip As clsDriPickingSlip = Nothing

        ' Everything that can fail, including the '@' check and SQL text building, sits inside
        ' this Try. As a result, the ApplicationExceptions raised below also reach the general
        ' handler and arrive as the inner exception of a second ApplicationException.
        Try

            Dim strItems As New List(Of String)

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip]"

            ' Each parameter's name, without its '@', becomes the column name. Parameters must
            ' therefore be named exactly after one of the five selected columns, or the query
            ' fails at the server. With no parameters the loop adds nothing and the whole table is
            ' read.
            For Each objParam As SqlParameter In aspParams

                ' Without the leading '@', the name used as a placeholder in the SQL text would
                ' not be a valid SQL Server variable, and stripping it would leave nothing to
                ' bind.
                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If

                ' For example, @PickingSlipTitle holding "Box%" yields "[PickingSlipTitle] LIKE
                ' @PickingSlipTitle", while @PickingSlipID holding an Int64 yields
                ' "[PickingSlipID] = @PickingSlipID". Only the type of the value decides the
                ' operator, not the column.
                If TypeOf objParam.Value Is String Then
                    strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] LIKE " & objParam.ParameterName)
                Else
                    strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] = " & objParam.ParameterName)
                End If

            Next

            ' The conditions are ANDed, so every parameter must match. Two parameters give "...
            ' FROM [iPickingSlip] WHERE [PickingSlipTitle] LIKE @PickingSlipTitle AND
            ' [PickingSlipID] = @PickingSlipID".
            If strItems.Count > 0 Then
                strSQL &= " WHERE " & Join(strItems.ToArray, " AND ")
            End If

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    ' The same parameter objects that produced the WHERE text are bound here, so
                    ' the names in the SQL and in the collection always agree. SqlClient rejects a
                    ' parameter that already belongs to another command's collection, so pass
                    ' fresh SqlParameter objects to each call.
                    adoCommand.Parameters.AddRange(aspParams)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        Using datTable As New clsDtiPickingSlip()

                            adoAdapter.Fill(datTable)
                            ' Only row 0 is taken when several rows match, and the order of the
                            ' rows is not specified because there is no ORDER BY. The DirectCast
                            ' relies on clsDtiPickingSlip producing rows of type
                            ' clsDriPickingSlip.
                            If datTable.Rows.Count > 0 Then objPickingSlip = DirectCast(datTable.Rows(0), clsDriPickingSlip)

                        End Using

                    End Using

                End Using

                ' Closing here is explicit; End Using would also close the connection. On an
                ' exception, only the disposal runs.
                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            ' This Catch comes before the general one because the first matching Catch wins. A
            ' thread abort therefore passes through with its own type instead of being wrapped as
            ' an ApplicationException.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException, and its message is appended, so
            ' the SQL Server or validation detail survives the wrapping.
            Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        ' Reached only when no exception escaped, so Nothing here means the query ran and matched
        ' no row.
        Return objPickingSlip

    End Function
#End Region

#Region " GetDataRow... "
    ''' <summary>
    ''' Looks up a single record by its ID and returns the first matching row, or Nothing if there
    ''' is none. The ID is always bound as a parameter, never concatenated into the SQL text.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngPickingSlipID As Int64) As clsDriPickingSlip

        ' *******************************************************************************
        ' Return a single record and object
        ' *******************************************************************************

        Dim objPickingSlip As clsDriPickingSlip = Nothing

        Try

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip] " & _
                                   "WHERE [PickingSlipID] = @PickingSlipID"

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    ' AddWithValue infers the SQL type from the Int64 argument, which maps to
                    ' bigint.
                    adoCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        Using datTable As New clsDtiPickingSlip()

                            adoAdapter.Fill(datTable)
                            ' If several rows shared the ID, only the first would be returned.
                            ' Otherwise the result is the single matching row or Nothing.
                            If datTable.Rows.Count > 0 Then objPickingSlip = DirectCast(datTable.Rows(0), clsDriPickingSlip)

                        End Using

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return objPickingSlip

    End Function
#End Region


#Region " GetDataTable... "
    ''' <summary>
    ''' Reads every row of the table with no filter or sort, so the size of the result grows with
    ''' the table.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip]"

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        ' A new typed table is created for each call and handed to the caller.
                        ' Unlike the single-row methods, it is not in a Using block, so the caller
                        ' owns it and it outlives the connection.
                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        ' Every failure path throws, so this line is reached only after Fill succeeded. A table
        ' with zero rows is a valid result, not an error.
        Return datTable

    End Function
#End Region

#Region " GetDataTableSort... "
    ''' <summary>
    ''' Returns all rows sorted by the caller's ORDER BY text, which is checked before any
    ''' connection is opened.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            ' The order text is inserted verbatim after validation, because ORDER BY columns
            ' cannot be supplied as SQL parameters. ValidatePickingSlipOrderBy throws for Nothing,
            ' an empty string or any term that is not one of the five columns, and that exception
            ' is wrapped by the handler below.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip] " & _
                                   "ORDER BY " & ValidatePickingSlipOrderBy(strOrderBy)

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datTable

    End Function
#End Region


#Region " GetDataTable... "
    ''' <summary>
    ''' Returns all rows where every named column equals its parameter's value. Unlike the Like
    ''' variants, strings are compared with = as well, so a value such as "Box%" matches only that
    ''' literal text.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            Dim strItems As New List(Of String)

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip]"

            For Each objParam As SqlParameter In aspParams

                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If

                ' Example: @PickingSlipNo becomes "[PickingSlipNo] = @PickingSlipNo". Trim removes
                ' '@' characters from both ends, so a name such as "@@PickingSlipNo" gives the
                ' same column.
                strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] = " & objParam.ParameterName)

            Next

            If strItems.Count > 0 Then
                strSQL &= " WHERE " & Join(strItems.ToArray, " AND ")
            End If

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    adoCommand.Parameters.AddRange(aspParams)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datTable

    End Function
#End Region

#Region " GetDataTableSort... "
    ''' <summary>
    ''' Combines the equality filter of GetDataTable(aspParams) with a validated ORDER BY. The
    ''' clauses must be appended in that order, because SQL requires WHERE before ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            Dim strItems As New List(Of String)

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip]"

            For Each objParam As SqlParameter In aspParams

                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If

                strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] = " & objParam.ParameterName)

            Next

            If strItems.Count > 0 Then
                strSQL &= " WHERE " & Join(strItems.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause, or straight after FROM when no parameters were
            ' given. Example: "PickingSlipNo DESC" yields "... WHERE [PickingSlipID] =
            ' @PickingSlipID ORDER BY PickingSlipNo DESC".
            strSQL &= " ORDER BY " & ValidatePickingSlipOrderBy(strOrderBy)

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    adoCommand.Parameters.AddRange(aspParams)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datTable

    End Function
#End Region


#Region " GetDataTableLike... "
    ''' <summary>
    ''' The table-returning form of GetDataRowLike, using the same LIKE-or-= rule, but it keeps
    ''' every matching row instead of only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            Dim strItems As New List(Of String)

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip]"

            For Each objParam As SqlParameter In aspParams

                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If

                ' The choice between LIKE and = is made for each parameter, so one call can mix
                ' partial text matching on strings with exact matching on numbers or dates.
                If TypeOf objParam.Value Is String Then
                    strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] LIKE " & objParam.ParameterName)
                Else
                    strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] = " & objParam.ParameterName)
                End If

            Next

            If strItems.Count > 0 Then
                strSQL &= " WHERE " & Join(strItems.ToArray, " AND ")
            End If

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    adoCommand.Parameters.AddRange(aspParams)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datTable

    End Function
#End Region

#Region " GetDataTableLikeSort... "
    ''' <summary>
    ''' Like GetDataTableLike, but sorted. Validation of the order text happens after the WHERE
    ''' loop, so a parameter missing its '@' is reported before a bad sort order.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            Dim strItems As New List(Of String)

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip]"

            For Each objParam As SqlParameter In aspParams

                If Not objParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                End If

                If TypeOf objParam.Value Is String Then
                    strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] LIKE " & objParam.ParameterName)
                Else
                    strItems.Add("[" & objParam.ParameterName.Trim({"@"c}) & "] = " & objParam.ParameterName)
                End If

            Next

            If strItems.Count > 0 Then
                strSQL &= " WHERE " & Join(strItems.ToArray, " AND ")
            End If

            ' The validated text is returned unchanged, so the caller's spacing and letter case
            ' reach the SQL as given. For example, " pickingslipdatetime asc" is accepted because
            ' the pattern ignores case.
            strSQL &= " ORDER BY " & ValidatePickingSlipOrderBy(strOrderBy)

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    adoCommand.Parameters.AddRange(aspParams)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datTable

    End Function
#End Region


#Region " GetDataTable... "
    ''' <summary>
    ''' Returns the rows for one ID as a table rather than a row, so an unmatched ID gives an empty
    ''' table instead of Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngPickingSlipID As Int64) As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip] " & _
                                   "WHERE [PickingSlipID] = @PickingSlipID"

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    ' Bound by name, matching the @PickingSlipID placeholder in the SQL text
                    ' above.
                    adoCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datTable

    End Function
#End Region

#Region " GetDataTableSort... "
    ''' <summary>
    ''' Filters by ID and then sorts. The order only matters if more than one row shares the ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngPickingSlipID As Int64) As clsDtiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datTable As clsDtiPickingSlip

        Try

            ' Validation runs while this string is being built, before the connection opens, so an
            ' invalid sort order never reaches the database.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip] " & _
                                   "WHERE [PickingSlipID] = @PickingSlipID " & _
                                   "ORDER BY " & ValidatePickingSlipOrderBy(strOrderBy)

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    adoCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datTable = New clsDtiPickingSlip()

                        adoAdapter.Fill(datTable)

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datTable

    End Function
#End Region


#Region " GetDataSet... "
    ''' <summary>
    ''' Returns the whole table inside a typed dataset instead of a standalone table, for callers
    ''' that work with DataSet objects.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datSet As clsDsiPickingSlip

        Try

            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip]"

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datSet = New clsDsiPickingSlip

                        ' The second argument names the DataTable to fill. The adapter fills the
                        ' dataset's table called "iPickingSlip", creating one if the dataset has
                        ' none with that name.
                        adoAdapter.Fill(datSet, "iPickingSlip")

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datSet

    End Function
#End Region

#Region " GetDataSetSort... "
    ''' <summary>
    ''' The dataset form of GetDataTableSort, using the same validation and the same table name.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiPickingSlip

        ' *******************************************************************************
        ' Return a collection of records
        ' *******************************************************************************

        Dim datSet As clsDsiPickingSlip

        Try

            ' For example, "PickingSlipTitle, PickingSlipNo DESC" sorts by title and then by
            ' number descending within each title.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] " & _
                                   "FROM [iPickingSlip] " & _
                                   "ORDER BY " & ValidatePickingSlipOrderBy(strOrderBy)

            Using adoConnection As New SqlConnection(gConnectionString)

                adoConnection.Open()

                Using adoCommand As New SqlCommand(strSQL, adoConnection)

                    Using adoAdapter As New SqlDataAdapter(adoCommand)

                        datSet = New clsDsiPickingSlip

                        adoAdapter.Fill(datSet, "iPickingSlip")

                    End Using

                End Using

                adoConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

        End Try

        Return datSet

    End Function
#End Region

#Region " ValidatePickingSlipOrderBy... "
    ''' <summary>
    ''' Accepts only a comma-separated list of terms. Each term is one of the five selected columns,
    ''' optionally in brackets, optionally prefixed by iPickingSlip. (also optionally bracketed),
    ''' and optionally followed by ASC or DESC, with surrounding spaces allowed.
    ''' </summary>
    Private Shared Function ValidatePickingSlipOrderBy(ByVal strOrderBy As String) As String

        ' *******************************************************************************
        ' Only allow columns of the table with an optional sort direction
        ' *******************************************************************************

        Dim strPattern As String = "^\s*(\[?iPickingSlip\]?\.)?\[?(PickingSlipID|PickingSlipDateTime|PickingSlipTitle|PickingSlipNote|PickingSlipNo)\]?(\s+(ASC|DESC))?\s*$"

        ' A Nothing value would otherwise fail on Split with a less helpful error, so it is
        ' rejected explicitly.
        If strOrderBy Is Nothing Then
            Throw New ApplicationException("Invalid sort order.")
        End If

        ' Each comma-separated term is checked on its own, and one bad term rejects the whole
        ' string. An empty string splits into a single empty term, which the pattern rejects
        ' because a column name is required.
        For Each strItem As String In strOrderBy.Split(","c)
            ' The ^ and $ anchors force the whole term to match, so extra text such as
            ' "PickingSlipNo + 1" or a trailing expression fails. Example:
            ' "[iPickingSlip].[PickingSlipNo] desc" passes.
            If Not Regex.IsMatch(strItem, strPattern, RegexOptions.IgnoreCase) Then
                ' The message repeats the full order text, not just the failing term, and callers
                ' receive it wrapped inside the query method's own ApplicationException.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next

        ' The input is returned unchanged and not rebuilt from the match, so it is safe to splice
        ' into the SQL only because every term passed the check.
        Return strOrderBy

    End Function
#End Region


#End Region

End Class
