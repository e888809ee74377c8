' Reads the four columns AttachmentID, AttachmentFileName, AttachmentTypeID and ContactID of the
' xAttachment table into typed results: a filled clsDsxAttachment data set, a clsDtxAttachment
' table or a single clsDrxAttachment row. The GetRecord variants run on a bare connection, while
' the GetDataRow and GetDataTable families also take a SqlTransaction so they can read inside a
' caller's open transaction. In the filtered variants each SqlParameter's name becomes a column
' test and the tests are joined with AND; the Like variants compare string values with LIKE
' instead of "=". The Sort variants append an ORDER BY clause only after IsSafeOrderBy accepts it.
' Every method wraps failures in ApplicationException and keeps the inner exception, but lets
' ThreadAbortException pass unchanged.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports CyrofenInventoryBusinessFramework
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxAttachment

#Region " Select Methods "

    ''' <summary>
    ''' Fetches the row whose AttachmentID equals lngAttachmentID into a new clsDsxAttachment. An
    ''' unknown ID yields a data set whose xAttachment table has no rows, not Nothing. The command
    ''' carries no transaction, so it cannot run while scConnection has a pending local transaction;
    ''' SqlClient rejects commands that don't carry it.
    ''' </summary>
    Friend Shared Function GetRecord( _
    ByVal scConnection As SqlConnection, _
    ByVal lngAttachmentID As Long _
    ) As clsDsxAttachment

        Try

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the .NET type, so the Long ID is sent as
                ' bigint.
                scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dsData As New clsDsxAttachment
                    ' Fill opens scConnection if it is closed and closes it again afterwards, and
                    ' leaves an already open connection open. The rows go into the data set's
                    ' table named xAttachment.
                    daAdapter.Fill(dsData, "xAttachment")

                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so the abort is not hidden inside the ApplicationException
            ' wrapper below.
            Throw
        Catch ex As Exception
            ' Any other failure, SQL errors included, becomes an ApplicationException whose
            ' message names the method and table and keeps the original as InnerException.
            Throw New ApplicationException("clsDbxAttachment.GetRecord: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetRecord( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsxAttachment

        Try
            ' Collects one column test per parameter, in the order the parameters were passed.
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                ' A name without a leading '@' is refused before any SQL runs, because the same
                ' name also serves as the placeholder inside the statement.
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                ' Trim strips '@' from both ends. The bracketed remainder must match a real column
                ' of xAttachment, or the server rejects the query.
                wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next

            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's own parameter objects are added. AddRange refuses a SqlParameter
                ' already held by another command's collection, so each call needs fresh parameter
                ' objects.
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dsData As New clsDsxAttachment
                    daAdapter.Fill(dsData, "xAttachment")

                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetRecord: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetRecordLike( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsxAttachment

        Try
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                ' The test checks the runtime type of Value. Numbers, and also Nothing or
                ' DBNull.Value, fall through to "=".
                If TypeOf param.Value Is String Then
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next

            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dsData As New clsDsxAttachment
                    daAdapter.Fill(dsData, "xAttachment")

                    Return dsData
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetRecord: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns only the first row of an unfiltered, unordered SELECT, or Nothing when the table is
    ''' empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDrxAttachment
        ' Declared outside the Try so the value outlives the Using blocks and can be returned
        ' after them.
        Dim drRecord As clsDrxAttachment = Nothing

        Try

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            ' stTransaction must be the transaction active on scConnection, if there is one.
            ' Nothing is allowed when the connection has no pending transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtxAttachment
                        daAdapter.Fill(dtData)
                        ' The cast relies on clsDtxAttachment producing clsDrxAttachment rows.
                        ' Only Rows(0) is kept and any further rows are ignored.
                        If dtData.Rows.Count > 0 Then drRecord = CType(dtData.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        ' drRecord stays Nothing when no row was read, so callers must test for Nothing before
        ' using it.
        Return drRecord
    End Function

    ''' <summary>
    ''' Equality-filtered form of GetDataRow. The filter is built as in the parameter form of
    ''' GetRecord, and the method returns the first matching row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDrxAttachment

        Dim drRecord As clsDrxAttachment = Nothing

        Try
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next

            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtxAttachment
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then drRecord = CType(dtData.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return drRecord
    End Function

    ''' <summary>
    ''' LIKE-filtered form that returns one row. A pattern such as "%report%" may match several
    ''' rows, and only the first one Fill reads is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDrxAttachment

        Dim drRecord As clsDrxAttachment = Nothing

        Try
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                If TypeOf param.Value Is String Then
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next

            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtxAttachment
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then drRecord = CType(dtData.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return drRecord
    End Function

    ''' <summary>
    ''' Looks up the row with AttachmentID = lngAttachmentID inside stTransaction, and returns
    ''' Nothing if no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngAttachmentID As Long _
    ) As clsDrxAttachment

        Dim drRecord As clsDrxAttachment = Nothing

        Try

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtxAttachment
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then drRecord = CType(dtData.Rows(0), clsDrxAttachment)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return drRecord
    End Function

    ''' <summary>
    ''' Loads every row of xAttachment into a new clsDtxAttachment. An empty table gives an empty
    ''' result, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtxAttachment
        Dim dtData As clsDtxAttachment

        Try

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
                "FROM [xAttachment]"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtData = New clsDtxAttachment
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        ' dtData is assigned only inside the Using blocks, and any failure before that leaves
        ' through the Catch, so reaching this line means it was set.
        Return dtData
    End Function

    ''' <summary>
    ''' Loads all rows sorted by strOrderBy. The expression is written into the SQL text rather than
    ''' passed as a parameter, because a parameter in ORDER BY is treated as a value, not as a
    ''' column.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtxAttachment
        Dim dtData As clsDtxAttachment

        Try
            ' The check runs before the SQL is built. A rejected expression raises
            ' ArgumentException, which the general Catch below rewraps as ApplicationException.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
                "FROM [xAttachment] ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtData = New clsDtxAttachment
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return dtData
    End Function


    ''' <summary>
    ''' Equality-filtered table holding every matching row in server order, possibly none.
    ''' </summary>
    Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtxAttachment

        Dim dtData As clsDtxAttachment

        Try
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next

            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtData = New clsDtxAttachment
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return dtData
    End Function

    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtxAttachment

        Dim dtData As clsDtxAttachment

        Try
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next

            ' WHERE must come before ORDER BY in the statement, so the filter is appended first
            ' and the checked sort last.
            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtData = New clsDtxAttachment
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return dtData
    End Function

    ''' <summary>
    ''' LIKE-filtered table holding every matching row, with string parameters as patterns and other
    ''' values compared by equality.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtxAttachment

        Dim dtData As clsDtxAttachment

        Try
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                If TypeOf param.Value Is String Then
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next

            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtData = New clsDtxAttachment
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return dtData
    End Function

    ''' <summary>
    ''' Combines LIKE filtering with a checked sort, building the WHERE clause before ORDER BY just
    ''' as GetDataTableSort does.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtxAttachment

        Dim dtData As clsDtxAttachment

        Try
            Dim wherelist As New List(Of String)
            Dim param As SqlParameter

            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] " & _
            "FROM [xAttachment]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                If TypeOf param.Value Is String Then
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    wherelist.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next

            If wherelist.Count > 0 Then strSQL &= " WHERE " & Join(wherelist.ToArray, " AND ")
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(scCommand)
                    dtData = New clsDtxAttachment
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataTable: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return dtData
    End Function

    ' A sort expression may hold only column names, brackets, dots, commas and spaces (ASC / DESC included).
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
        ' Nothing is accepted, and the caller then appends strOrderBy exactly as it was passed.
        If strOrderBy Is Nothing Then Return True
        ' The pattern is anchored at both ends and uses *, so the empty string also matches; word
        ' characters are letters, digits and underscore. "AttachmentFileName DESC, [AttachmentID]"
        ' passes, while "LEN(AttachmentFileName)" fails on its parentheses.
        Return Regex.IsMatch(strOrderBy, "^[\w\s\[\]\.,]*$")
    End Function
#End Region

End Class
