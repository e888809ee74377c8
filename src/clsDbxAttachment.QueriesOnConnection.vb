Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAttachment

#Region " Sort Order Check "
    ' Columns that may be named in a sort order.
    Private Shared ReadOnly astrAttachmentSortColumns() As String = {"AttachmentID", "AttachmentFileName", "AttachmentTypeID", "ContactID"}

    ' Accepts only a list of known columns, each optionally followed by ASC or DESC.
    Private Shared Function ValidateAttachmentOrderBy(ByVal strOrderBy As String) As String
        ' A null, empty or whitespace-only order throws here. Every caller runs this inside its
        ' Try, so callers see it wrapped in an ApplicationException.
        If strOrderBy Is Nothing OrElse strOrderBy.Trim().Length = 0 Then Throw New ArgumentException("Sort order is empty.")
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting with no separator characters splits on any whitespace, and
            ' RemoveEmptyEntries drops the runs, so "ContactID   DESC" gives two words. An empty
            ' term, as from "A,,B" or a trailing comma, gives zero words and is rejected below.
            Dim astrWords() As String = strTerm.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            If astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            Dim strColumn As String = astrWords(0)
            ' Brackets are stripped only for the lookup, so "[ContactID]" is checked as
            ' "ContactID". The length test keeps "[]" from being reduced to an empty name.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            ' Column names match case-insensitively, so "contactid desc" passes.
            If Not astrAttachmentSortColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase) Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        Next
        ' The input is returned as passed, with its brackets, spacing and casing, once every term
        ' has passed the checks.
        Return strOrderBy
    End Function
#End Region

#Region " GetDataTable "
    ' GetDataTable - Loads a DataTable.
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            ' Each parameter name, less its '@', becomes the column it filters. For example
            ' "@ContactID" gives "[ContactID] = @ContactID". Several parameters are joined with
            ' AND. With no parameters there is no WHERE clause and every row is returned.
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The same SqlParameter objects named in the WHERE clause are attached here, so
                ' each clause placeholder has a matching value.
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtxAttachment()
                    ' Fill leaves the typed table empty, not Nothing, when no rows match.
                    sdaAdapter.Fill(GetDataTable)
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unwrapped so its type is kept. The runtime raises it
            ' again at the end of the Catch block in any case.
            Throw
        Catch ex As Exception
            ' Every other failure, including a bad sort order or a bad parameter name, reaches the
            ' caller as an ApplicationException with the original exception kept as
            ' InnerException.
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataTableSort Overloads "
    ''' <summary>
    ''' Same as the filtered GetDataTable, with the rows sorted by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' The sort order is checked before any command is created. An invalid order fails
            ' without touching the database.
            strSQL &= " ORDER BY " & ValidateAttachmentOrderBy(strOrderBy)
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtxAttachment()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataTableLike Overloads "
    ''' <summary>
    ''' Filters like GetDataTable, except that string parameters match by pattern.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                If TypeOf spThis.Value Is String Then
                    ' String values use LIKE, so '%' and '_' in the value act as wildcards. A
                    ' value of "inv%" matches every name starting with "inv". Values with no
                    ' wildcard match like equality.
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    ' Values that are not strings, including numbers and Nothing, are compared
                    ' with plain equality.
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLike = New clsDtxAttachment()
                    sdaAdapter.Fill(GetDataTableLike)
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Pattern filter as in GetDataTableLike, with the rows sorted by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                If TypeOf spThis.Value Is String Then
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' The sort order is checked after the WHERE clause is built, so a parameter-name error
            ' is reported before an order error.
            strSQL &= " ORDER BY " & ValidateAttachmentOrderBy(strOrderBy)
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLikeSort = New clsDtxAttachment()
                    sdaAdapter.Fill(GetDataTableLikeSort)
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataTable Overloads "
    ''' <summary>
    ''' Filters on one AttachmentID. The Int64 value is sent as a bigint parameter.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngAttachmentID As Int64) As clsDtxAttachment
        Try
            Dim strSQL As String
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtxAttachment()
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Single-ID lookup with the rows sorted by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngAttachmentID As Int64) As clsDtxAttachment
        Try
            Dim strSQL As String
            ' The sort order is validated within the string concatenation, before the command
            ' exists.
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID ORDER BY " & ValidateAttachmentOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtxAttachment()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " GetDataSet "
    ' GetDataSet - Loads a DataSet.
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsxAttachment()
                    ' Naming the table "xAttachment" makes Fill load the typed data set's table of
                    ' that name rather than add a default "Table".
                    sdaAdapter.Fill(GetDataSet, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataSetSort Overloads "
    ''' <summary>
    ''' Loads every row, sorted by the checked strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ... ORDER BY ...
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] ORDER BY " & ValidateAttachmentOrderBy(strOrderBy)
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsxAttachment()
                    sdaAdapter.Fill(GetDataSetSort, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataSet Overloads "
    ' GetDataSet - Loads a DataSet.
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachment
        ' Same equality filtering as GetDataTable, returning the typed data set instead of the
        ' table.
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsxAttachment()
                    ' Rows go into the "xAttachment" table of the typed data set, as in the
                    ' unfiltered GetDataSet.
                    sdaAdapter.Fill(GetDataSet, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality-filtered data set with the rows sorted by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' An invalid order throws here, after the WHERE clause is built and before any command
            ' exists.
            strSQL &= " ORDER BY " & ValidateAttachmentOrderBy(strOrderBy)
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsxAttachment()
                    sdaAdapter.Fill(GetDataSetSort, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataSetLike Overloads "
    ' GetDataSetLike - Loads a DataSet.
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachment
        ' Pattern filter as in GetDataTableLike, returning the typed data set.
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                If TypeOf spThis.Value Is String Then
                    ' String values are matched with LIKE, so wildcards in the value take effect.
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLike = New clsDsxAttachment()
                    sdaAdapter.Fill(GetDataSetLike, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Pattern-filtered data set with the rows sorted by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachment
        Try
            ' strSQL is initialized as the SELECT ... FROM ...
            Dim lstrWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            For Each spThis As SqlParameter In aspParams
                ' All parameter names must begin with '@'.
                If Not spThis.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                ' Create a WHERE clause for the parameter specified. Add it to the others.
                If TypeOf spThis.Value Is String Then
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' Append WHERE clauses, if any exist, to the strSQL
            If lstrWhereClauses.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstrWhereClauses.ToArray())
            ' The sort order is validated before the command is built, so a bad order never
            ' reaches the database.
            strSQL &= " ORDER BY " & ValidateAttachmentOrderBy(strOrderBy)
            ' Create the command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLikeSort = New clsDsxAttachment()
                    sdaAdapter.Fill(GetDataSetLikeSort, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataSet Overloads "
    ''' <summary>
    ''' Single-ID lookup into the typed data set. The Int64 value is sent as a bigint parameter.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngAttachmentID As Int64) As clsDsxAttachment
        Try
            Dim strSQL As String
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsxAttachment()
                    sdaAdapter.Fill(GetDataSet, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Single-ID lookup into the typed data set, with the rows sorted by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngAttachmentID As Int64) As clsDsxAttachment
        Try
            Dim strSQL As String
            ' The sort order is validated within the concatenation, before the command is created.
            strSQL = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID ORDER BY " & ValidateAttachmentOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)
                ' Create and fill the dataset
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsxAttachment()
                    sdaAdapter.Fill(GetDataSetSort, "xAttachment")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataSet: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try
    End Function
#End Region
End Class
