' Reads rows of the iItemJob table, either on a connection that is opened and disposed inside each
' call from gConnectionString or on a SqlConnection the caller passes in. Every query selects the
' same eight columns. Filters come from the ItemJobID Guid or from SqlParameter objects whose
' names, minus the "@", double as column names and are joined with AND; the Like variants use LIKE
' for string values. The Sort variants send the caller's ORDER BY text through CheckOrderBy first,
' because it is concatenated into the SQL rather than bound. Every method lets
' ThreadAbortException through unchanged and wraps any other failure in an ApplicationException
' carrying the method name and the inner exception.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemJob

#Region " Select Method(s) "

    ''' <summary>Populates a record in the iItemJob table in a DataSet.Record is selected using the primary key.</summary>
    ''' <param name="guidItemJobID">guidItemJobID - Uniqueidentifier</param>
    ''' <returns>DataSet containing the selected record</returns>
    Friend Shared Function GetDataSet(guidItemJobID As Guid) As clsDsiItemJob

        Dim strSQL As String

        Try

            ' The key value is bound through @ItemJobID rather than concatenated, so the SQL text
            ' is the same for every call.
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]" & _
                        " WHERE [ItemJobID] = @ItemJobID"

            ' A fresh connection per call; the Using blocks dispose the adapter, command and
            ' connection on every exit path, including the Return inside them and any exception.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' AddWithValue infers the parameter type from the Guid, so it is sent as a
                    ' uniqueidentifier.
                    scCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiItemJob

                        ' Fills the table named "iItemJob" inside the DataSet; when no row
                        ' matches, the result is an empty table rather than Nothing.
                        daAdapter.Fill(dsDataSet, "iItemJob")
                        Return (dsDataSet)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as-is so it is not hidden inside the ApplicationException
            ' below.
            Throw
        Catch ex As Exception
            ' The wrapper prefixes the method and table to the message and keeps the original as
            ' InnerException for the caller.
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Runs the same keyed query as GetDataSet but adds an ORDER BY taken from strOrderBy, for
    ''' example "JobID DESC", after CheckOrderBy accepts it.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, guidItemJobID As Guid) As clsDsiItemJob

        Dim strSQL As String

        Try

            ' CheckOrderBy runs before the connection is opened, so a rejected sort string costs
            ' no database round trip; its exception is caught and wrapped by the handler below.
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]" & _
                        " WHERE [ItemJobID] = @ItemJobID" & _
                        " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiItemJob

                        daAdapter.Fill(dsDataSet, "iItemJob")
                        Return (dsDataSet)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Runs the same keyed SELECT as GetDataSet and returns the same DataSet type.
    ''' </summary>
    Friend Shared Function GetRecord(guidItemJobID As Guid) As clsDsiItemJob

        Dim strSQL As String

        Try

            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]" & _
                        " WHERE [ItemJobID] = @ItemJobID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiItemJob

                        daAdapter.Fill(dsDataSet, "iItemJob")
                        Return (dsDataSet)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetRecord: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Builds an AND-only equality filter from any number of parameters; each parameter name minus
    ''' "@" must be a real column, because it is pasted into the SQL as [Name].
    ''' </summary>
    Friend Shared Function GetRecord(ParamArray aspParams() As SqlParameter) As clsDsiItemJob

        Dim slParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try

            slParams = New List(Of String)
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            ' Turns the parameters into a list of strings which will then be combined
            ' into an SQL where clause
            For Each spParam In aspParams

                ' The name has to carry "@" because it serves twice: as the SQL placeholder as-is
                ' and, trimmed, as the bracketed column name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Example: a parameter "@JobID" gives "[JobID] = @JobID"; a second parameter
                ' "@ItemID" makes the final clause "WHERE [JobID] = @JobID AND [ItemID] =
                ' @ItemID".
                slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters no WHERE is added, so the whole table is returned.
            If slParams.Count > 0 Then
                ' Combines all the parameters into a string separated by the 'AND' word.
                strSQL += " WHERE " & Join(slParams.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's SqlParameter instances go into this command's collection as
                    ' they are; SqlClient refuses to add one instance to a second command's
                    ' collection, so callers pass new parameter objects for each call.
                    scCommand.Parameters.AddRange(aspParams)


                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiItemJob

                        daAdapter.Fill(dsDataSet, "iItemJob")
                        Return (dsDataSet)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetRecord: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsiItemJob

        Dim slParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try

            slParams = New List(Of String)
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            ' Turns the parameters into a list of strings which will then be combined
            ' into an SQL where clause
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The choice is made on the runtime type of Value: a String gets LIKE, while a
                ' Guid, a number, Nothing or DBNull.Value gets "=".
                If TypeOf spParam.Value Is String Then
                    ' Without a wildcard in the value, LIKE compares the whole string and so
                    ' behaves almost like "=".
                    slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If slParams.Count > 0 Then
                ' Combines all the parameters into a string separated by the 'AND' word.
                strSQL += " WHERE " & Join(slParams.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)


                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiItemJob

                        daAdapter.Fill(dsDataSet, "iItemJob")
                        Return (dsDataSet)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetRecord: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns the first row of an unfiltered SELECT with no ORDER BY, so which row comes first is
    ''' left to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlConnection) As clsDriItemJob

        Dim strSQL As String

        Try

            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            ' Uses the caller's connection and never opens or closes it here; SqlDataAdapter.Fill
            ' opens a closed connection for the call and puts it back to its earlier state
            ' afterwards.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiItemJob

                        ' Fill loads every row of the table even though only the first is
                        ' returned.
                        daAdapter.Fill(dtTable)

                        ' When the query returns nothing the result is Nothing, so callers must
                        ' check for it before reading columns.
                        If dtTable.Rows.Count > 0 Then
                            ' The cast succeeds because the typed table creates its rows as
                            ' clsDriItemJob.
                            Return DirectCast(dtTable.Rows(0), clsDriItemJob)
                        Else
                            Return Nothing
                        End If

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' First row matching an AND-only equality filter built from the parameters, on the caller's
    ''' connection; returns Nothing when no row matches or the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDriItemJob

        Dim slParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try

            slParams = New List(Of String)
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            ' Turns the parameters into a list of strings which will then be combined
            ' into an SQL where clause
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Example: "@InventoryID" gives "[InventoryID] = @InventoryID"; a parameter whose
                ' Value is DBNull.Value compares with NULL and, with ANSI_NULLS on, matches no
                ' rows.
                slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If slParams.Count > 0 Then
                ' Combines all the parameters into a string separated by the 'AND' word.
                strSQL += " WHERE " & Join(slParams.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)


                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiItemJob

                        daAdapter.Fill(dtTable)

                        If dtTable.Rows.Count > 0 Then
                            Return DirectCast(dtTable.Rows(0), clsDriItemJob)
                        Else
                            Return Nothing
                        End If

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Row counterpart of GetRecordLike: string values use LIKE and other values use "=", and only
    ''' the first matching row is returned, or Nothing when there is none.
    ''' </summary>
    Friend Shared Function GetDataRowLike(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDriItemJob

        Dim slParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try

            slParams = New List(Of String)
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            ' Turns the parameters into a list of strings which will then be combined
            ' into an SQL where clause
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' A String-typed Value picks LIKE, so "%" and "_" inside the value act as
                ' wildcards, not as literal characters.
                If TypeOf spParam.Value Is String Then
                    slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If slParams.Count > 0 Then
                ' Combines all the parameters into a string separated by the 'AND' word.
                strSQL += " WHERE " & Join(slParams.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)


                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiItemJob

                        daAdapter.Fill(dtTable)

                        If dtTable.Rows.Count > 0 Then
                            Return DirectCast(dtTable.Rows(0), clsDriItemJob)
                        Else
                            Return Nothing
                        End If

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Looks up a single row by its ItemJobID on the caller's connection and returns Nothing when
    ''' the key does not exist.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlConnection, guidItemJobID As Guid) As clsDriItemJob

        Dim strSQL As String

        Try

            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]" & _
                        " WHERE [ItemJobID] = @ItemJobID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiItemJob

                        ' The parameter is already bound before Fill runs, so the connection state
                        ' is the only thing the caller has to provide.
                        daAdapter.Fill(dtTable)

                        If dtTable.Rows.Count > 0 Then
                            Return DirectCast(dtTable.Rows(0), clsDriItemJob)
                        Else
                            Return Nothing
                        End If

                    End Using

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns every row of iItemJob as a typed table on the caller's connection; an empty table
    ''' yields a table with zero rows, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(scConnection As SqlConnection) As clsDtiItemJob

        Dim strSQL As String

        Try

            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' The table is not wrapped in Using because it is handed back, and from then
                    ' on the caller owns it.
                    Dim dtTable As New clsDtiItemJob

                    daAdapter.Fill(dtTable)
                    Return (dtTable)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Whole-table read ordered by the checked strOrderBy; for example "ItemID, JobID DESC" gives
    ''' "ORDER BY ItemID, JobID DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection) As clsDtiItemJob

        Dim strSQL As String

        Try

            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]" & _
                        " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDtiItemJob

                    daAdapter.Fill(dtTable)
                    Return (dtTable)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Table counterpart of the ParamArray GetRecord: the same "@"-named equality filter joined
    ''' with AND, but run on the caller's connection and returning the typed table.
    ''' </summary>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDtiItemJob

        Dim slParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try

            slParams = New List(Of String)
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            ' Turns the parameters into a list of strings which will then be combined
            ' into an SQL where clause
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The bracketed column name is the parameter name with "@" trimmed from both ends.
                slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If slParams.Count > 0 Then
                ' Combines all the parameters into a string separated by the 'AND' word.
                strSQL += " WHERE " & Join(slParams.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDtiItemJob

                    daAdapter.Fill(dtTable)
                    Return (dtTable)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Combines the parameter filter with a checked ORDER BY on the caller's connection, for
    ''' example returning all rows for one JobID sorted by SerialNumber.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDtiItemJob

        Dim slParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try

            slParams = New List(Of String)
            strSQL = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]" & _
                        " FROM [iItemJob]"

            ' Turns the parameters into a list of strings which will then be combined
            ' into an SQL where clause
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Builds the equality term for this parameter as in GetDataTable; the LIKE form is
                ' not used here.
                slParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If slParams.Count > 0 Then
                ' Combines all the parameters into a string separated by the 'AND' word.
                strSQL += " WHERE " & Join(slParams.ToArray(), " AND ")

            End If

            ' ORDER BY is added after the optional WHERE so the clauses stay in valid order, e.g.
            ' "... WHERE [JobID] = @JobID ORDER BY SerialNumber ASC"; with no parameters it
            ' directly follows FROM.
            strSQL += " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDtiItemJob

                    daAdapter.Fill(dtTable)
                    Return (dtTable)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

    End Function

    ' Accepts only a comma separated list of this table's columns, each optionally followed by ASC or DESC.
    Private Shared Function CheckOrderBy(strOrderBy As String) As String

        ' These names match the SELECT list, and the comparison below ignores case, so "jobid"
        ' passes as well as "JobID".
        Dim astrColumns() As String = {"ItemJobID", "InventoryRemoveID", "JobID", "InventoryRemoveQuantity", "InventoryRemoveJobNo", "SerialNumber", "ItemID", "InventoryID"}
        Dim astrDirections() As String = {"ASC", "DESC"}

        ' If() turns Nothing into "", which splits into one empty part and is rejected, so a
        ' missing sort string throws instead of producing a bare "ORDER BY".
        For Each strPart As String In If(strOrderBy, "").Split(","c)
            ' Spaces and tabs separate the words and empty entries are dropped: " JobID   desc"
            ' becomes {"JobID", "desc"}, while a trailing comma in "JobID," leaves an empty part
            ' that fails the check.
            Dim astrWords() As String = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)

            ' Each part must be one or two words: a known column, optionally in square brackets
            ' (which are trimmed before the lookup), then at most ASC or DESC. Anything else, such
            ' as "JobID DESC NULLS" or a newline inside a word, fails.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 _
                OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) _
                OrElse (astrWords.Length = 2 AndAlso Not astrDirections.Contains(astrWords(1), StringComparer.OrdinalIgnoreCase)) Then
                ' The whole original string is quoted in the message, and the calling method's
                ' handler wraps this exception again with its own prefix.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next

        ' The input is returned unchanged rather than rebuilt, so the text spliced into the SQL is
        ' exactly the text that passed every word check.
        Return strOrderBy

    End Function

#End Region

End Class ' clsDbiItemJob
