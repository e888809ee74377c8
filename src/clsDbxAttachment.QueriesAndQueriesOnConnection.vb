Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAttachment

#Region "GetDataSetLike, GetDataSetLikeSort and GetDataSet functions"

    ''' <summary>
    ''' Returns matching rows in a new typed data set. Each parameter filters the column named by
    ''' its ParameterName without the "@", and all filters are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsxAttachment
        Dim alParams As List(Of String)
        Dim pParam As SqlParameter
        Dim strSQL As String

        Try
            'Build the SQL string
            alParams = New List(Of String)

            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            ' An empty parameter list leaves the query without a WHERE clause, so every row of
            ' xAttachment is returned.
            For Each pParam In aspParams

                'Ensure names are parameterized.
                If pParam.ParameterName.StartsWith("@") = False Then
                    ' The name without its "@" is used as the column name, so "@ContactID" filters
                    ' on [ContactID]. A name that is not a column of xAttachment fails when the
                    ' query runs.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + pParam.ParameterName)
                End If

                'If paramter is a string, use the LIKE operator
                If TypeOf pParam.Value Is String Then
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next

            ' Two parameters give "... WHERE [AttachmentFileName] LIKE @AttachmentFileName AND
            ' [ContactID] = @ContactID".
            If alParams.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            'Open the database connection and create objects.
            Using scConnection As New SqlConnection(gConnectionString)
                ' The connection belongs to this call only; the Using block closes it even when
                ' Fill throws.
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' A SqlParameter can belong to only one command's collection at a time, so
                    ' callers must pass new parameter objects on each call rather than reuse them.
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the data adapter to fill the DataSet.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        'Create the Dataset
                        GetDataSetLike = New clsDsxAttachment
                        ' The table name "xAttachment" makes Fill load into the typed data set's
                        ' table of that name instead of adding an untyped one.
                        sdaDataAdapter.Fill(GetDataSetLike, "xAttachment")
                    End Using
                End Using

                'Close the connection to the database
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' The abort is rethrown as it is, so it is not wrapped into the ApplicationException
            ' below.
            Throw

        Catch exError As Exception
            ' The original exception is kept as the inner exception; the message only adds the
            ' table name.
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Same filtering as GetDataSetLike, with the rows sorted by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsxAttachment
        Dim alParams As List(Of String)
        Dim pParam As SqlParameter
        Dim strSQL As String

        Try
            'Build the SQL string
            alParams = New List(Of String)

            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each pParam In aspParams

                'Ensure names are parameterized.
                If pParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + pParam.ParameterName)
                End If

                'If paramter is a string, use the LIKE operator
                If TypeOf pParam.Value Is String Then
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next

            If alParams.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            ' strOrderBy is appended to the SQL text as it is, because ORDER BY cannot be a query
            ' parameter. This character check must stay before the concatenation.
            If Not IsSafeAttachmentOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            strSQL = strSQL & " ORDER BY " & strOrderBy


            'Open the database connection and create objects.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the data adapter to fill the DataSet.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        'Create the Dataset
                        GetDataSetLikeSort = New clsDsxAttachment
                        sdaDataAdapter.Fill(GetDataSetLikeSort, "xAttachment")
                    End Using
                End Using

                'Close the connection to the database
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Looks up attachments by key. When no row has the ID, the data set comes back with an empty
    ''' xAttachment table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngAttachmentID As Long) As clsDsxAttachment
        Dim strSQL As String

        Try
            'Build the SQL string
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]" & _
                     " WHERE [AttachmentID] = @AttachmentID"

            'Open the database connection and create objects.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers SqlDbType.BigInt from the Long argument.
                    scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                    'Create the data adapter to fill the DataSet.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        'Create the Dataset
                        GetDataSet = New clsDsxAttachment
                        sdaDataAdapter.Fill(GetDataSet, "xAttachment")
                    End Using
                End Using

                'Close the connection to the database
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Single-ID lookup with a caller-supplied sort. The order check runs first, so nothing is sent
    ''' to the server when it fails.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngAttachmentID As Long) As clsDsxAttachment
        Dim strSQL As String

        Try
            If Not IsSafeAttachmentOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            'Build the SQL string
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]" & _
                     " WHERE [AttachmentID] = @AttachmentID ORDER BY " & strOrderBy

            'Open the database connection and create objects.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                    'Create the data adapter to fill the DataSet.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        'Create the Dataset
                        GetDataSetSort = New clsDsxAttachment
                        sdaDataAdapter.Fill(GetDataSetSort, "xAttachment")
                    End Using
                End Using

                'Close the connection to the database
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

#End Region

#Region "GetRecord and GetRecordLike functions"

    ''' <summary>
    ''' Same query as GetDataSet(Long); only the name in the error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngAttachmentID As Long) As clsDsxAttachment
        Dim strSQL As String

        Try

            'Build the SQL string
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]" & _
                     " WHERE [AttachmentID] = @AttachmentID"

            'Open the database connection and create objects.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                    'Create the data adapter to fill the DataSet.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        'Create the Dataset
                        GetRecord = New clsDsxAttachment
                        sdaDataAdapter.Fill(GetRecord, "xAttachment")
                    End Using
                End Using

                'Close the connection to the database
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetRecord: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Exact-match variant. String values are compared with "=", so "%" and "_" in them match
    ''' literally, not as wildcards.
    ''' </summary>
    Friend Shared Function GetRecord(ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxAttachment
        Dim alParams As List(Of String)
        Dim pParam As SqlParameter
        Dim strSQL As String

        Try
            'Build the SQL string
            alParams = New List(Of String)

            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each pParam In aspParams

                'Ensure names are parameterized.
                If pParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + pParam.ParameterName)
                End If

                'Build the where clause, but use equals, rather than LIKE (standard GetRecord() call).
                alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)

            Next

            If alParams.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            'Open the database connection and create objects.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the data adapter to fill the DataSet.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        'Create the Dataset
                        GetRecord = New clsDsxAttachment
                        sdaDataAdapter.Fill(GetRecord, "xAttachment")
                    End Using
                End Using

                'Close the connection to the database
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetRecord: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Same filtering as GetDataSetLike; only the name in the error message differs.
    ''' </summary>
    Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsxAttachment
        Dim alParams As List(Of String)
        Dim pParam As SqlParameter
        Dim strSQL As String

        Try
            'Build the SQL string
            alParams = New List(Of String)

            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each pParam In aspParams

                'Ensure names are parameterized.
                If pParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + pParam.ParameterName)
                End If

                'If paramter is a string, use the LIKE operator
                If TypeOf pParam.Value Is String Then
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next

            If alParams.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            'Open the database connection and create objects.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the data adapter to fill the DataSet.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        'Create the Dataset
                        GetRecordLike = New clsDsxAttachment
                        sdaDataAdapter.Fill(GetRecordLike, "xAttachment")
                    End Using
                End Using

                'Close the connection to the database
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetRecord: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

#End Region

#Region "GetDataRow* functions"

    ''' <summary>
    ''' Uses the caller's connection and leaves its ownership with the caller. SqlDataAdapter.Fill
    ''' opens a closed connection and closes it again, and leaves an open one open.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbxAttachment.clsDrxAttachment
        Dim strSQL As String

        Try
            'Build the SQL string
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            'Create SqlCommand and add value for where clause and any parameters.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Create the data adapter to fill the DataSet.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    'Create the Dataset
                    Using dtxAttachment As New clsDtxAttachment
                        ' Without WHERE or ORDER BY every row is read, and SQL Server gives no
                        ' guaranteed order, so which row comes first is not defined.
                        sdaDataAdapter.Fill(dtxAttachment)

                        'If we have data, return that row, otherwise return a null object.
                        If dtxAttachment.Rows.Count > 0 Then GetDataRow = CType(dtxAttachment.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal all the parameter values, or Nothing when none
    ''' match. String values are compared with "=".
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxAttachment.clsDrxAttachment
        Dim alParams As List(Of String)
        Dim pParam As SqlParameter
        Dim strSQL As String

        Try
            'Build the SQL string
            alParams = New List(Of String)

            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            ' With no parameters this reads the whole table, like GetDataRow(SqlConnection).
            For Each pParam In aspParams

                'Ensure names are parameterized.
                If pParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + pParam.ParameterName)
                End If

                'Build the where clause, but use equals, rather than LIKE (standard GetDataRow() call).
                alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)

            Next

            If alParams.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            'Create SqlCommand and add value for where clause and any parameters.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The same single-collection rule for SqlParameter applies here: pass new
                ' parameter objects on each call.
                scCommand.Parameters.AddRange(aspParams)

                'Create the data adapter to fill the DataSet.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    'Create the Dataset
                    Using dtxAttachment As New clsDtxAttachment
                        sdaDataAdapter.Fill(dtxAttachment)

                        'If we have data, return that row, otherwise return a null object.
                        If dtxAttachment.Rows.Count > 0 Then GetDataRow = CType(dtxAttachment.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Like GetDataRow with parameters, but string values are LIKE patterns. Several rows may
    ''' match, and only the first is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxAttachment.clsDrxAttachment
        Dim alParams As List(Of String)
        Dim pParam As SqlParameter
        Dim strSQL As String

        Try
            'Build the SQL string
            alParams = New List(Of String)

            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            ' Same rules as in GetDataSetLike: the name without "@" is the column, strings use
            ' LIKE, and everything else uses "=".
            For Each pParam In aspParams

                'Ensure names are parameterized.
                If pParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + pParam.ParameterName)
                End If

                'If paramter is a string, use the LIKE operator
                If TypeOf pParam.Value Is String Then
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    alParams.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If

            Next

            If alParams.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            'Create SqlCommand and add value for where clause and any parameters.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                'Create the data adapter to fill the DataSet.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    'Create the Dataset
                    Using dtxAttachment As New clsDtxAttachment
                        sdaDataAdapter.Fill(dtxAttachment)

                        'If we have data, return that row, otherwise return a null object.
                        If dtxAttachment.Rows.Count > 0 Then GetDataRowLike = CType(dtxAttachment.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Key lookup on the caller's connection. Returns Nothing when no row has this ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngAttachmentID As Long) As clsDbxAttachment.clsDrxAttachment
        Dim strSQL As String

        Try

            'Build the SQL string
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID"

            'Create SqlCommand and add value for where clause and any parameters.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers SqlDbType.BigInt from the Long argument.
                scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                'Create the data adapter to fill the DataSet.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    'Create the Dataset
                    Using dtxAttachment As New clsDtxAttachment
                        sdaDataAdapter.Fill(dtxAttachment)

                        'If we have data, return that row, otherwise return a null object.
                        If dtxAttachment.Rows.Count > 0 Then GetDataRow = CType(dtxAttachment.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function


#End Region

#Region "GetDataTable and GetDataTableSort  functions"

    ''' <summary>
    ''' Loads every row of xAttachment into a new typed table over the caller's connection, whose
    ''' open or closed state Fill leaves as it was.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbxAttachment.clsDtxAttachment
        Dim strSQL As String

        Try
            'Build the SQL string
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            'Create SqlCommand and add value for where clause and any parameters.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Create the data adapter to fill the DataSet.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    'Create the Dataset
                    GetDataTable = New clsDtxAttachment
                    sdaDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Sorted variant of GetDataTable. Unlike the connection-less methods, strOrderBy comes before
    ''' the connection here.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbxAttachment.clsDtxAttachment
        Dim strSQL As String

        Try
            ' Checked before building the SQL, since strOrderBy goes into the statement text
            ' unescaped.
            If Not IsSafeAttachmentOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            'Build the SQL string
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]" & _
                        " ORDER BY " & strOrderBy

            'Create SqlCommand and add value for where clause and any parameters.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Create the data adapter to fill the DataSet.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    'Create the Dataset
                    GetDataTableSort = New clsDtxAttachment
                    sdaDataAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & exError.Message, exError)

        End Try

    End Function

#End Region

    'Allows only column names, brackets, commas, periods, spaces and underscores in an ORDER BY clause.
    Private Shared Function IsSafeAttachmentOrderBy(ByVal strOrderBy As String) As Boolean
        If strOrderBy Is Nothing Then Return True

        ' Char.IsLetterOrDigit also accepts non-ASCII letters and digits. Quotes, semicolons,
        ' parentheses, hyphens and "@" are rejected. So "[AttachmentFileName] DESC, AttachmentID"
        ' passes, while "LEN(AttachmentFileName)" does not.
        For Each chrValue As Char In strOrderBy
            If Not (Char.IsLetterOrDigit(chrValue) OrElse " _,.[]".IndexOf(chrValue) >= 0) Then Return False
        Next

        Return True
    End Function

End Class
