' Reads rows of the iGPSPoints table into the typed row, table and data set classes
' clsDriGPSPoints, clsDtiGPSPoints and clsDsiGPSPoints. Each query method opens its own connection
' from ApplicationVariables.gConnectionString, runs one SELECT of the same seven columns, and
' fills a new typed container through a SqlDataAdapter. Filter overloads build their WHERE clause
' from the SqlParameter names, so each name must be "@" followed by a column name; the "Like"
' variants compare String values with LIKE and other values with =. Sort overloads pass the
' caller's ORDER BY text through CheckOrderBy, which only lets known columns with an optional ASC
' or DESC through. Errors other than thread aborts are rethrown as ApplicationException with the
' original kept as the inner exception.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiGPSPoints

    ''' <summary>
    ''' Returns the first row for which every parameter matches its column by equality, or Nothing
    ''' when no row matches; with no parameters there is no WHERE clause and the result is whichever
    ''' row the server returns first for the whole table.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriGPSPoints
        'Error handling is done in the calling function

        Dim drRow As clsDriGPSPoints = Nothing

        Try

            'Build the WHERE clause
            Dim lstrWhere As New List(Of String)
            For Each rpParam As SqlParameter In aspParams
                ' The same name serves both as the column name, once stripped, and as the
                ' placeholder the parameter binds to, so a name without "@" could not produce a
                ' working condition.
                If Not rpParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & rpParam.ParameterName)
                ' Trim removes "@" characters at both ends, so "@TaskID" becomes the condition
                ' "[TaskID] = @TaskID".
                lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] = " & rpParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            ' Conditions are joined with AND, so all must hold; for example @TaskID and @ItemID
            ' give "WHERE [TaskID] = @TaskID AND [ItemID] = @ItemID".
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    ' The caller's own parameter objects are attached here, and ADO.NET refuses a
                    ' SqlParameter that still belongs to another command's collection, so each
                    ' call needs parameter objects not held by another command.
                    cmdCmd.Parameters.AddRange(aspParams)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        Using dtTable As New clsDtiGPSPoints()

                            ' The connection is already open, so Fill leaves it open and the Using
                            ' block below closes it.
                            dadDad.Fill(dtTable)

                            If dtTable.Rows.Count > 0 Then
                                ' Only the first row is kept and any further matches are dropped;
                                ' the cast relies on the typed table creating its rows as
                                ' clsDriGPSPoints, and a failed cast would be wrapped by the
                                ' handler below.
                                drRow = DirectCast(dtTable.Rows(0), clsDriGPSPoints)
                            End If

                        End Using

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' A thread abort is passed on unchanged instead of being wrapped in an
            ' ApplicationException.
            Throw
        Catch exError As Exception
            ' This also catches the missing "@" exception thrown above, so that message reaches
            ' the caller nested inside this one.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return drRow

    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriGPSPoints
        'Error handling is done in the calling function

        Dim drRow As clsDriGPSPoints = Nothing

        Try

            'Build the WHERE clause
            Dim lstrWhere As New List(Of String)
            For Each rpParam As SqlParameter In aspParams
                If Not rpParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & rpParam.ParameterName)
                ' The choice is made per parameter from the runtime type of its Value, so Guid,
                ' date or numeric values in the same call still use exact equality.
                If TypeOf rpParam.Value Is String Then
                    lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] LIKE " & rpParam.ParameterName)
                Else
                    lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] = " & rpParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    cmdCmd.Parameters.AddRange(aspParams)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        Using dtTable As New clsDtiGPSPoints()

                            dadDad.Fill(dtTable)

                            If dtTable.Rows.Count > 0 Then
                                drRow = DirectCast(dtTable.Rows(0), clsDriGPSPoints)
                            End If

                        End Using

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return drRow

    End Function

    ''' <summary>
    ''' Looks up one row by its GPSPointsID and returns it, or Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidGPSPointsID As Guid) As clsDriGPSPoints
        'Error handling is done in the calling function

        Dim drRow As clsDriGPSPoints = Nothing

        Try

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID"

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    ' AddWithValue takes the SQL type from the Guid value, so the parameter is
                    ' sent as a uniqueidentifier.
                    cmdCmd.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        Using dtTable As New clsDtiGPSPoints()

                            dadDad.Fill(dtTable)

                            If dtTable.Rows.Count > 0 Then
                                drRow = DirectCast(dtTable.Rows(0), clsDriGPSPoints)
                            End If

                        End Using

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return drRow

    End Function

    ''' <summary>
    ''' Returns every row of the table in a new typed table with no filter and no guaranteed order;
    ''' an empty table comes back as an empty clsDtiGPSPoints, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        ' The table is created inside the Try, so if the query fails the method
                        ' exits by exception and never reaches the Return with an unassigned
                        ' variable.
                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Returns every row sorted by the caller's ORDER BY text, for example "GPSPointsDate DESC,
    ''' TaskID".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            ' The sort text is concatenated into the statement rather than bound as a parameter,
            ' so CheckOrderBy is what limits it to column names and directions.
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] ORDER BY " & CheckOrderBy(strOrderBy)

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Returns all rows where every parameter equals its column, combined with AND; with no
    ''' parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            'Build the WHERE clause
            Dim lstrWhere As New List(Of String)
            For Each rpParam As SqlParameter In aspParams
                If Not rpParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & rpParam.ParameterName)
                lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] = " & rpParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    cmdCmd.Parameters.AddRange(aspParams)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Combines the equality filter of GetDataTable with the checked sort order of
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            'Build the WHERE clause
            Dim lstrWhere As New List(Of String)
            For Each rpParam As SqlParameter In aspParams
                If Not rpParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & rpParam.ParameterName)
                lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] = " & rpParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' ORDER BY must come after the WHERE clause in SQL, so it is appended only once the
            ' filter is in place.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    cmdCmd.Parameters.AddRange(aspParams)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Returns all rows matching the parameters, using LIKE for String values and = for all others,
    ''' with no sort order.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            'Build the WHERE clause
            Dim lstrWhere As New List(Of String)
            For Each rpParam As SqlParameter In aspParams
                If Not rpParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & rpParam.ParameterName)
                If TypeOf rpParam.Value Is String Then
                    lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] LIKE " & rpParam.ParameterName)
                Else
                    lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] = " & rpParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    cmdCmd.Parameters.AddRange(aspParams)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Same filter as GetDataTableLike, then sorted by the checked ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            'Build the WHERE clause
            Dim lstrWhere As New List(Of String)
            For Each rpParam As SqlParameter In aspParams
                If Not rpParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & rpParam.ParameterName)
                If TypeOf rpParam.Value Is String Then
                    lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] LIKE " & rpParam.ParameterName)
                Else
                    lstrWhere.Add("[" & rpParam.ParameterName.Trim("@"c) & "] = " & rpParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    cmdCmd.Parameters.AddRange(aspParams)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Returns the rows whose GPSPointsID equals the given Guid as a table rather than a single
    ''' row; the table is empty when none match.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidGPSPointsID As Guid) As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID"

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    cmdCmd.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Key lookup as in GetDataTable(Guid), with the checked sort order appended after the WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidGPSPointsID As Guid) As clsDtiGPSPoints
        'Error handling is done in the calling function

        Dim dtTable As clsDtiGPSPoints

        Try

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID ORDER BY " & CheckOrderBy(strOrderBy)

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    cmdCmd.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dtTable = New clsDtiGPSPoints()
                        dadDad.Fill(dtTable)

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Returns the whole table inside a new typed data set instead of a bare table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiGPSPoints
        'Error handling is done in the calling function

        Dim dsDataSet As clsDsiGPSPoints

        Try

            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"

            Using conCN As New SqlConnection(ApplicationVariables.gConnectionString)

                conCN.Open()

                Using cmdCmd As New SqlCommand(strSQL, conCN)

                    Using dadDad As New SqlDataAdapter(cmdCmd)

                        dsDataSet = New clsDsiGPSPoints()
                        ' Passing the table name makes the adapter fill the data set's table
                        ' called "iGPSPoints", adding one with that name if the data set does not
                        ' already have it.
                        dadDad.Fill(dsDataSet, "iGPSPoints")

                    End Using

                End Using

                conCN.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & exError.Message, exError)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Validates ORDER BY text and returns it unchanged. "GPSPointsDate desc, [TaskID]" passes: the
    ''' first part has two words with a known column and DESC in any case, the second has one word
    ''' that becomes TaskID once its brackets are trimmed. "ItemID ASC NULLS" fails because it has
    ''' three words. Blank text is returned as it is without any check.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        'Only known columns, each optionally followed by ASC or DESC, may be used for sorting
        If String.IsNullOrWhiteSpace(strOrderBy) Then Return strOrderBy
        ' These names match the columns in the SELECT statements, so a column added to the queries
        ' must also be added here before it can be sorted on.
        Dim astrColumns() As String = {"GPSPointsID", "GPSPointsDate", "GPSPointsLatitude", "GPSPointsLongitude", "TaskID", "ItemID", "GPSPointsSerialNumber"}
        ' Each comma-separated part is checked on its own; an empty part, as in "TaskID,", has no
        ' words and is rejected.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Only spaces and tabs separate words, so "TaskID" and "DESC" joined by a line break
            ' form a single word that matches no column and is rejected.
            Dim astrWords() As String = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Brackets are removed only for the name lookup; the text handed back to the query
            ' keeps them.
            Dim strColumn As String = If(astrWords.Length > 0, astrWords(0).Trim("["c, "]"c), "")
            ' A part passes only with one or two words, a first word that matches a known column
            ' ignoring case, and, when there is a second word, that word being ASC or DESC in any
            ' case.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 _
                OrElse Not Array.Exists(astrColumns, Function(strName) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase)) _
                OrElse (astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase))) Then
                ' The whole input is quoted in the message; when this runs inside a query method
                ' it is caught there and wrapped again.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' The original string is returned rather than a rebuilt one, so spacing, case and brackets
        ' reach the SQL statement exactly as the caller wrote them.
        Return strOrderBy
    End Function

End Class
