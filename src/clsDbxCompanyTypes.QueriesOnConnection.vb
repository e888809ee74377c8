' Builds and runs SELECT queries for the three columns of the xCompanyTypes table over a
' connection the caller supplies. Each query method returns either a new clsDtxCompanyTypes table
' or a new clsDsxCompanyTypes set filled under the table name "xCompanyTypes". The methods differ
' only in filtering: no filter, one equality test per SqlParameter (the column is the parameter
' name without '@'), LIKE for string-valued parameters, or a single CompanyTypeID value. The Sort
' variants append an ORDER BY clause that must first pass ValidateOrderBy. Every method rethrows
' ThreadAbortException untouched and wraps any other failure in an ApplicationException that keeps
' the original as InnerException.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#End Region

Partial Friend NotInheritable Class clsDbxCompanyTypes

    ''' <summary>
    ''' Returns strOrderBy unchanged if it is a comma-separated list of column references, and
    ''' otherwise throws ArgumentException. It is the only check made on the text before every Sort
    ''' method concatenates it after " ORDER BY ". A Nothing argument also throws, through the first
    ''' test of the condition.
    ''' </summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' One column reference is a bracketed name of word characters and spaces, or a bare word.
        ' It may be followed by a dot and a second such name, then by whitespace and ASC or DESC.
        ' For example, "[Company Type].CompanyTypeName desc" matches because IgnoreCase covers the
        ' direction keyword, and a bare number such as "2" also matches as a word.
        Const strColumn As String = "(\[[\w ]+\]|\w+)(\.(\[[\w ]+\]|\w+))?(\s+(ASC|DESC))?"
        ' The pattern is anchored at both ends and allows one or more references separated by
        ' commas with optional spaces. "CompanyTypeShow DESC, [CompanyTypeName]" passes, while
        ' "CompanyTypeName; SELECT 1" or "LEN(CompanyTypeName)" fails because ';', '(' and ')' fit
        ' no part of it. An empty or all-blank string fails too, since at least one reference is
        ' required.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", RegexOptions.IgnoreCase) Then
            ' Callers invoke this while building their SQL inside their own Try block, so this
            ' ArgumentException reaches their callers wrapped in an ApplicationException.
            Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Returns the rows whose columns equal each parameter's value, with all terms ANDed together;
    ''' the column name is the parameter name minus '@'. With no parameters there is no WHERE clause
    ''' and the whole table is returned.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxCompanyTypes
        Try
            ' Collects one filter term per parameter in array order, so the WHERE clause lists the
            ' conditions in the order the caller passed them.
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                                   ", [CompanyTypeName]" & _
                                   ", [CompanyTypeShow]" & _
                                   " FROM [xCompanyTypes]"

            ' Each parameter becomes one term. For example, @CompanyTypeShow with value True
            ' yields "[CompanyTypeShow] = @CompanyTypeShow".
            For Each sparam As SqlClient.SqlParameter In aspParams
                ' The same name serves both as the SQL placeholder and, once stripped, as the
                ' column name, so it must carry the '@' prefix the placeholder needs. This
                ' exception is raised inside the Try, so the generic handler below wraps it in a
                ' second ApplicationException.
                If Not sparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparam.ParameterName)
                End If

                ' Trim removes every '@' from both ends, so "@@Name@" becomes "Name", while the
                ' placeholder keeps the full original name. The stripped name goes inside brackets
                ' with no further check, so it must be a real column of xCompanyTypes or the
                ' server rejects the query.
                lstFilterList.Add("[" & sparam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sparam.ParameterName)
            Next sparam

            If lstFilterList.Count > 0 Then
                ' Join gives, for example, " WHERE [CompanyTypeName] = @CompanyTypeName AND
                ' [CompanyTypeShow] = @CompanyTypeShow". The Count test keeps a bare " WHERE "
                ' from being emitted when no parameters were passed.
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            ' Using disposes the command and adapter even when Fill throws or the method returns
            ' from inside the block. The returned table is not part of either block and stays
            ' alive for the caller.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The same parameter objects supply the values for the placeholders built above. A
                ' SqlParameter already held by another command's collection makes AddRange throw,
                ' and the catch below wraps that error.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' A new, empty typed table is created on each call, so results from earlier
                    ' calls are never merged into it.
                    Dim dtDataTable As New clsDtxCompanyTypes
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. The caller keeps ownership of
                    ' scConnection and must dispose it.
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is so the generic handler below does not wrap it
            ' in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure, including the '@' check above and server-side SQL errors,
            ' surfaces as an ApplicationException. Its message carries the table name and the
            ' original message, and the original exception is kept as InnerException.
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Applies the same equality filtering as the ParamArray GetDataTable, then appends a validated
    ''' ORDER BY. strOrderBy comes first because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxCompanyTypes
        Try
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
               ", [CompanyTypeName]" & _
               ", [CompanyTypeShow]" & _
               " FROM [xCompanyTypes]"

            For Each sparam As SqlClient.SqlParameter In aspParams
                If Not sparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparam.ParameterName)
                End If

                lstFilterList.Add("[" & sparam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sparam.ParameterName)

            Next sparam

            If lstFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            ' ORDER BY is appended after WHERE to follow SQL clause order. An invalid strOrderBy
            ' throws here, before any command is created or any connection work is done.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtxCompanyTypes
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxCompanyTypes
        Try
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                                   ", [CompanyTypeName]" & _
                                   ", [CompanyTypeShow]" & _
                                   " FROM [xCompanyTypes]"

            For Each sParam As SqlClient.SqlParameter In aspParams
                If Not sParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
                End If

                ' The branch depends on the runtime type of Value. Nothing, DBNull, numbers and
                ' Booleans are not String and take the equality branch. A parameter typed as text
                ' whose Value is still unset at this point therefore also gets "=".
                If TypeOf sParam.Value Is String Then
                    ' The LIKE pattern travels as a parameter value, so '%', '_' and '[' inside it
                    ' act as wildcards rather than literal characters.
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & sParam.ParameterName)
                Else
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sParam.ParameterName)
                End If

            Next sParam

            If lstFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtxCompanyTypes
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE filtering of GetDataTableLike with the validated ORDER BY of
    ''' GetDataTableSort, so the same rules for parameter names, value types and order text apply.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxCompanyTypes
        Try
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                                   ", [CompanyTypeName]" & _
                                   ", [CompanyTypeShow]" & _
                                   " FROM [xCompanyTypes]"

            For Each sParam As SqlClient.SqlParameter In aspParams
                If Not sParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
                End If

                If TypeOf sParam.Value Is String Then
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & sParam.ParameterName)
                Else
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sParam.ParameterName)
                End If

            Next sParam

            If lstFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            ' As in GetDataTableSort, the order clause follows WHERE and is validated before the
            ' command exists.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtxCompanyTypes
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches rows by CompanyTypeID. The returned table holds no rows when nothing matches, and it
    ''' is returned empty rather than as Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal lngCompanyTypeID As Int64) As clsDtxCompanyTypes
        Try
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                ", [CompanyTypeName]" & _
                ", [CompanyTypeShow]" & _
                " FROM [xCompanyTypes]" & _
                     " WHERE [CompanyTypeID] = @CompanyTypeID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the BigInt type from the Int64 argument. The name must match
                ' the "@CompanyTypeID" placeholder in the SQL text above.
                scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtxCompanyTypes
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' ID lookup with a validated ORDER BY. ValidateOrderBy runs while the SQL string is being
    ''' built, so a bad clause throws before the command is created.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngCompanyTypeID As Int64) As clsDtxCompanyTypes
        Try
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
               ", [CompanyTypeName]" & _
               ", [CompanyTypeShow]" & _
               " FROM [xCompanyTypes]" & _
                    " WHERE [CompanyTypeID] = @CompanyTypeID" & _
                    " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtxCompanyTypes
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Loads every row of the table into a new clsDsxCompanyTypes, with no parameters and no WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsxCompanyTypes
        Try
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                               ", [CompanyTypeName]" & _
                               ", [CompanyTypeShow]" & _
                               " FROM [xCompanyTypes]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    ' The second argument makes Fill load into the DataSet table named
                    ' "xCompanyTypes", creating that table if the set has none by that name.
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads the whole table into a new set, sorted by the validated clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsxCompanyTypes
        Try
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                               ", [CompanyTypeName]" & _
                               ", [CompanyTypeShow]" & _
                               " FROM [xCompanyTypes]" & _
                               " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of the ParamArray GetDataTable. It follows the same '@' rule, the same
    ''' column-from-name mapping and the same all-rows result when no parameters are passed.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxCompanyTypes
        Try
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                               ", [CompanyTypeName]" & _
                               ", [CompanyTypeShow]" & _
                               " FROM [xCompanyTypes]"

            For Each sparam As SqlClient.SqlParameter In aspParams
                If Not sparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparam.ParameterName)
                End If

                lstFilterList.Add("[" & sparam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sparam.ParameterName)
            Next sparam

            If lstFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            ' The command text at this point holds one placeholder per parameter, so every
            ' parameter added here is referenced exactly once.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableSort. The filters are built first and the ORDER BY is
    ''' appended only after validation.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxCompanyTypes
        Try
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                               ", [CompanyTypeName]" & _
                               ", [CompanyTypeShow]" & _
                               " FROM [xCompanyTypes]"

            For Each sparam As SqlClient.SqlParameter In aspParams
                If Not sparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparam.ParameterName)
                End If

                lstFilterList.Add("[" & sparam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sparam.ParameterName)

            Next sparam

            If lstFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            ' A Nothing or malformed strOrderBy throws here, and the catch below wraps it like any
            ' other failure.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLike. String values act as LIKE patterns, and all other
    ''' values are compared with "=".
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxCompanyTypes
        Try
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                               ", [CompanyTypeName]" & _
                               ", [CompanyTypeShow]" & _
                               " FROM [xCompanyTypes]"

            For Each sParam As SqlClient.SqlParameter In aspParams
                If Not sParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
                End If

                ' The runtime type of Value decides the operator, so setting Value after this call
                ' cannot change the generated SQL.
                If TypeOf sParam.Value Is String Then
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & sParam.ParameterName)
                Else
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sParam.ParameterName)
                End If

            Next sParam

            If lstFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLikeSort. It uses the LIKE or "=" filtering described
    ''' above, followed by the validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxCompanyTypes
        Try
            Dim lstFilterList As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                               ", [CompanyTypeName]" & _
                               ", [CompanyTypeShow]" & _
                               " FROM [xCompanyTypes]"

            For Each sParam As SqlClient.SqlParameter In aspParams
                If Not sParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParam.ParameterName)
                End If

                If TypeOf sParam.Value Is String Then
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & sParam.ParameterName)
                Else
                    lstFilterList.Add("[" & sParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & sParam.ParameterName)
                End If

            Next sParam

            If lstFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFilterList.ToArray, " AND ")
            End If
            ' Validation happens after the filters are built but before the command is created, so
            ' a bad order clause never reaches the server.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' DataSet counterpart of the ID lookup. The "xCompanyTypes" table in the returned set is empty
    ''' when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngCompanyTypeID As Int64) As clsDsxCompanyTypes
        Try
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                               ", [CompanyTypeName]" & _
                               ", [CompanyTypeShow]" & _
                               " FROM [xCompanyTypes]" & _
                               " WHERE [CompanyTypeID] = @CompanyTypeID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Sorted ID lookup returning a set. The ORDER BY only matters when more than one row shares
    ''' the ID.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal lngCompanyTypeID As Int64) As clsDsxCompanyTypes
        Try
            Dim strSQL As String = "SELECT [CompanyTypeID]" & _
                        ", [CompanyTypeName]" & _
                        ", [CompanyTypeShow]" & _
                        " FROM [xCompanyTypes]" & _
                        " WHERE [CompanyTypeID] = @CompanyTypeID" & _
                        " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The type is inferred as BigInt from the Int64 value, and the name must match the
                ' placeholder in the WHERE clause above.
                scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsxCompanyTypes
                    sdaAdapter.Fill(dsDataSet, "xCompanyTypes")
                    Return dsDataSet
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

    End Function

End Class
