' Reads rows of the iRecertificationLayoutQuality table through a SQL Server connection the caller
' supplies, and returns either a typed data set or a single typed row. Most methods follow one
' pattern: a fixed four-column SELECT, an optional WHERE clause built from the names of the
' SqlParameter objects passed in, an optional ORDER BY from GetOrderByClause, and then a
' SqlDataAdapter fill. The data-set methods run on the connection alone. The GetDataRow family
' also binds a SqlTransaction, so those methods can read inside work the caller has already
' started. Each method wraps failures in an ApplicationException that names the table, except a
' thread abort, which passes through unchanged.
Option Strict On
Option Explicit On

Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertificationLayoutQuality


#Region "Custom Methods"


    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                ' The name check throws inside the Try, so the caller receives it wrapped by the
                ' general Catch below, with this text appended to the retrieval error message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name, leaving the column part. A name that
                ' does not match a column of the table makes the server reject the query, and that
                ' error also reaches the caller wrapped.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstrWhere.Count > 0 Then
                ' Join puts " AND " only between the tests, so two parameters give "[A] = @A AND
                ' [B] = @B" with no trailing AND.
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlCommand(strSelect, scConnection)
                ' AddRange attaches the caller's own parameter objects to this command. ADO.NET
                ' lets a SqlParameter belong to only one collection at a time, so each call needs
                ' parameter objects that no other command already holds.
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    ' Naming the source table "iRecertificationLayoutQuality" makes the rows land
                    ' in the typed set's table of that name rather than in a default "Table".
                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            ' Rethrowing the abort unchanged keeps it out of the general handler below, which
            ' would otherwise wrap it in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure is rethrown with the table named, its message appended, and the
            ' original kept as InnerException for diagnosis.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same equality filter as the parameter form of GetDataSet, then appends an ORDER
    ''' BY produced by GetOrderByClause from strOrderBy. With no parameters, the whole table comes
    ''' back in that order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstrWhere.Count > 0 Then
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If
            ' The ORDER BY is appended after the optional WHERE because SQL requires the sort
            ' clause to follow the filter. Building it in the other order would produce invalid
            ' SQL.
            strSelect += " ORDER BY " & GetOrderByClause(strOrderBy)

            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message carries the GetDataSet label, the same one the unsorted query uses.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The type is tested on the value, not on the parameter's SqlDbType. A Nothing or
                ' DBNull value is not a String, so it takes the = branch.
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message uses the GetDataSet label here as well.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equals filter of GetDataSetLike with the ORDER BY of GetDataSetSort.
    ''' Filtering comes first, and then the matching rows are sorted by the clause GetOrderByClause
    ''' returns.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If
            ' The sort clause goes after the WHERE for the same reason as in GetDataSetSort.
            strSelect += " ORDER BY " & GetOrderByClause(strOrderBy)

            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up one ID with a fixed WHERE, so no name checking or clause building is needed.
    ''' AddWithValue infers the uniqueidentifier SQL type from the Guid argument. When the ID is
    ''' absent, the set's table is simply left with zero rows and nothing is thrown.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidRecertificationLayoutQualityID As Guid) As clsDsiRecertificationLayoutQuality
        Try
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"
            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters by the single ID, then adds the ORDER BY from GetOrderByClause. The sort only
    ''' matters if more than one row shares the ID.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRecertificationLayoutQualityID As Guid) As clsDsiRecertificationLayoutQuality
        Try
            Dim strSelect As String

            ' String concatenation with + is fine here because both operands are strings under
            ' Option Strict.
            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID ORDER BY " + GetOrderByClause(strOrderBy)
            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as the ID form of GetDataSet but returns the whole typed set. The caller
    ''' reads the row from the set's table and must handle the case where it is empty.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidRecertificationLayoutQualityID As Guid) As clsDsiRecertificationLayoutQuality
        Try
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"
            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures here carry the GetRecord label, which separates them from the data-set
            ' queries in error text.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetRecord: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Applies the equality filter from the parameter names and returns every matching row in the
    ''' set, not just the first. Callers wanting a single record have to pass enough parameters to
    ''' narrow the result.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstrWhere.Count > 0 Then
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetRecord: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The LIKE-or-equals counterpart of the parameter form of GetRecord. A broad pattern such as
    ''' "%" can return many rows, and all of them end up in the set.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values use LIKE, as in GetDataSetLike; other values fall through to an
                ' exact match.
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlCommand(strSelect, scConnection)
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Dim dsData As New clsDsiRecertificationLayoutQuality

                    sdaData.Fill(dsData, "iRecertificationLayoutQuality")

                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The error text uses the GetRecord label, the same as the plain GetRecord query.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetRecord: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the entire table inside the caller's transaction and returns only the first row, or
    ''' Nothing when the table is empty. There is no ORDER BY, so which row comes first is whatever
    ''' order the server returns.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriRecertificationLayoutQuality
        ' Starting from Nothing means an empty result returns Nothing instead of throwing, so
        ' callers must test for it.
        Dim drReturn As clsDriRecertificationLayoutQuality = Nothing
        Try
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            ' The transaction is bound to the command because SqlClient rejects a command on a
            ' connection that has a pending local transaction unless the command carries that
            ' transaction.
            Using scmSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Using dtTable As New clsDtiRecertificationLayoutQuality
                        ' Fill goes straight into the typed DataTable, so no source table name is
                        ' needed.
                        sdaData.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' The cast holds because the typed table creates rows of this class.
                            ' Only row 0 is kept, and any other rows are dropped.
                            drReturn = DirectCast(dtTable.Rows(0), clsDriRecertificationLayoutQuality)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
        ' The single return after the Try serves both the found and the not-found paths.
        Return drReturn
    End Function

    ''' <summary>
    ''' Adds the equality filter from the parameter names to the transactional first-row read. When
    ''' several rows match, only the first one the server returns is kept. When none match, Nothing
    ''' comes back.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationLayoutQuality
        Dim drReturn As clsDriRecertificationLayoutQuality = Nothing
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstrWhere.Count > 0 Then
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                ' The caller's parameters join this transactional command, so the same
                ' one-collection-per-parameter rule applies as in the data-set queries.
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Using dtTable As New clsDtiRecertificationLayoutQuality
                        sdaData.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' The row is chosen only after Fill has loaded every matching row into
                            ' the table.
                            drReturn = DirectCast(dtTable.Rows(0), clsDriRecertificationLayoutQuality)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
        Return drReturn
    End Function

    ''' <summary>
    ''' Transactional first-row read with the LIKE-or-equals filter. A String pattern can match
    ''' several rows, and only the first is returned. An empty result gives Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationLayoutQuality
        Dim drReturn As clsDriRecertificationLayoutQuality = Nothing
        Try
            Dim lstrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String

            strSelect = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    ' The operator is chosen by the value type, exactly as in GetDataSetLike.
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then
                strSelect += " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' Binding stTransaction lets the read see the caller's uncommitted changes on this
            ' connection.
            Using scmSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)

                Using sdaData As New SqlDataAdapter(scmSelect)
                    Using dtTable As New clsDtiRecertificationLayoutQuality
                        sdaData.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drReturn = DirectCast(dtTable.Rows(0), clsDriRecertificationLayoutQuality)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message reuses the GetDataRow label of the exact-match variant.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try
        Return drReturn
    End Function


#End Region

End Class
