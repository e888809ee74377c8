' Reads rows of the iTempPick table (TempPickID, InventoryItemTrackingID, TempPickQty,
' TempBackOrderQty) into clsDtiTempPick or clsDsiTempPick objects, and deletes single rows by
' TempPickID. Every select runs on a connection and transaction the caller supplies, so inside
' that transaction it sees the caller's own uncommitted changes. The selects differ in their
' filter: a single TempPickID, a set of named parameters joined with AND, or no filter at all.
' They also differ in whether String values match by LIKE and whether caller-supplied ORDER BY
' text is appended. The parameter-driven selects take each column name from the parameter's own
' name, so a parameter must be named after the column it filters. Any failure other than a thread
' abort reaches the caller as an ApplicationException that wraps the original error.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Collections.Generic


Partial Friend NotInheritable Class clsDbiTempPick

#Region "SelectQuery"

    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDtiTempPick
        Dim strSQL As String
        Try
            ' With no parameters passed, this list stays empty, no WHERE clause is added and every
            ' row of the table is returned.
            Dim strWhere As New List(Of String)()   ' Initialize empty list

            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            For Each sp As SqlParameter In aspParams

                ' The '@' is required because the same name serves twice: as the placeholder in
                ' the SQL text and, once trimmed, as the bracketed column name. This exception is
                ' thrown inside the Try, so the caller receives it as the InnerException of the
                ' outer ApplicationException.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                If TypeOf sp.Value Is String Then
                    ' Trim removes '@' from both ends of the name, so "@TempPickQty" becomes the
                    ' column "[TempPickQty]". A value of Nothing or DBNull is not a String, so it
                    ' takes the equality branch below.
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then
                ' Conditions are only ever joined with AND. Two parameters give, for example,
                ' "WHERE [TempPickQty] = @TempPickQty AND [TempBackOrderQty] = @TempBackOrderQty".
                strSQL = strSQL & " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' SORT
            strSQL = strSQL & " ORDER BY " & strOrderBy

            ' strOrderBy has already been appended exactly as given, so it must be complete sort
            ' text such as "[TempPickQty] DESC". An empty string leaves a bare ORDER BY, which the
            ' server rejects; that error surfaces as the wrapped ApplicationException.
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddRange attaches the caller's own SqlParameter objects to this command.
                ' SqlClient refuses to add a parameter that already belongs to another command's
                ' collection, so a caller must build fresh parameters for every call.
                cmdSelect.Parameters.AddRange(aspParams)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtTempPick As New clsDtiTempPick

                    ' If the connection is closed, Fill opens it for the query and closes it again
                    ' afterward. A connection with a transaction in progress must already be open.
                    da.Fill(dtTempPick)
                    Return dtTempPick
                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so the general handler below does not wrap it
            ' in an ApplicationException.
            Throw
        Catch excError As Exception
            ' Any other failure, including the '@' check above, becomes an ApplicationException
            ' that keeps the original error as InnerException and appends its message.
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Loads the row whose TempPickID equals lngTempPickID into a clsDtiTempPick. An id with no
    ''' matching row produces an empty result, not an error.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngTempPickID As Int64) As clsDtiTempPick
        Dim strSQL As String
        Try
            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                     "FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Int64 argument, so the id is sent as
                ' bigint.
                cmdSelect.Parameters.AddWithValue("@TempPickID", lngTempPickID)

                Using da As New SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtTempPick As New clsDtiTempPick()

                    da.Fill(dtTempPick)
                    Return dtTempPick
                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same single-id lookup as GetDataTable and then appends strOrderBy directly after
    ''' the WHERE clause. The sort text must therefore be valid for the four selected columns, for
    ''' example "[TempPickID]".
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal lngTempPickID As Int64 _
            ) As clsDtiTempPick
        Dim strSQL As String
        Try
            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                     "FROM [iTempPick] WHERE [TempPickID] = @TempPickID ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@TempPickID", lngTempPickID)

                Using da As New SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtTempPick As New clsDtiTempPick()

                    da.Fill(dtTempPick)
                    Return dtTempPick
                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Loads every row of iTempPick, unfiltered and in whatever order the server returns them, into
    ''' a new clsDsiTempPick.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiTempPick
        Dim strSQL As String
        Try
            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    ' Passing the table name sends the rows into the data set's table called
                    ' "iTempPick". Fill creates that table if the data set has none by that name.
                    da.Fill(dsTempPick, "iTempPick")

                    Return dsTempPick

                End Using

            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Runs the unfiltered load of GetDataSet with strOrderBy appended as given. For example,
    ''' "[TempPickID] DESC" returns the rows with the highest id first.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction _
            ) As clsDsiTempPick
        Dim strSQL As String
        Try
            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick] ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")

                    Return dsTempPick

                End Using

            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Applies an equality-only filter. Unlike the Like variants, String values are compared with
    ''' "=" here too, so a value containing '%' matches only that literal text. Each parameter name
    ''' must start with '@' and name a column of iTempPick.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempPick
        Dim strSQL As String
        Try
            Dim strWhere As New List(Of String)()   ' Initialize empty list

            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' For example, @InventoryItemTrackingID holding 12 produces
                ' "[InventoryItemTrackingID] = @InventoryItemTrackingID".
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)

            Next

            If strWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter of the parameter-driven GetDataSet with strOrderBy. The WHERE
    ''' clause, when present, is placed before the ORDER BY. With zero parameters, it sorts the
    ''' whole table.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDsiTempPick
        Dim strSQL As String
        Try
            ' An empty parameter list leaves this list empty, so only the ORDER BY is added.
            Dim strWhere As New List(Of String)()   ' Initialize empty list

            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)

            Next

            If strWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' SORT
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Applies the mixed filter to a data set: String-valued parameters match with LIKE and all
    ''' others with equality. No sort is applied.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDsiTempPick
        Dim strSQL As String
        Try
            Dim strWhere As New List(Of String)()   ' Initialize empty list

            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' The branch depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A parameter declared for a text column but holding a number therefore
                ' still uses "=".
                If TypeOf sp.Value Is String Then
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Applies the mixed LIKE and equality filter, then appends strOrderBy verbatim after the WHERE
    ''' clause. This is the data set counterpart of GetDataTableLikeSort.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDsiTempPick
        Dim strSQL As String
        Try
            Dim strWhere As New List(Of String)()   ' Initialize empty list

            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                If TypeOf sp.Value Is String Then
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' SORT
            strSQL = strSQL & " ORDER BY " & strOrderBy

            ' At this point strSQL has the form "SELECT ... FROM [iTempPick] WHERE ... ORDER BY
            ' <strOrderBy>", with the WHERE part present only when parameters were passed.
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a single row by TempPickID and returns it as a clsDsiTempPick. When no row matches,
    ''' the data set's iTempPick table holds zero rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngTempPickID As Int64) As clsDsiTempPick
        Dim strSQL As String
        Try
            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                     "FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@TempPickID", lngTempPickID)

                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using

            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as GetDataSet with an id, differing only in the method named in its
    ''' error message. Callers detect a missing record by checking for zero rows in the iTempPick
    ''' table.
    ''' </summary>
    Friend Shared Function GetRecord( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal lngTempPickID As Int64 _
            ) As clsDsiTempPick
        Dim strSQL As String
        Try
            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The id is bound as a bigint parameter rather than spliced into the SQL text.
                cmdSelect.Parameters.AddWithValue("@TempPickID", lngTempPickID)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using

            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetRecord: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Applies the equality filter and returns the result as a data set. Nothing limits the result
    ''' to one row: every row meeting all the conditions is returned, and every row when no
    ''' parameters are passed.
    ''' </summary>
    Friend Shared Function GetRecord( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDsiTempPick
        Dim strSQL As String
        Try
            Dim strWhere As New List(Of String)()   ' Initialize empty list

            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Each condition tests equality, so String values are matched exactly.
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)

            Next

            If strWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetRecord: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetRecord, except that String-valued parameters match with LIKE. A value such as
    ''' "A%" can therefore return many rows.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDsiTempPick
        Dim strSQL As String
        Try
            Dim strWhere As New List(Of String)()   ' Initialize empty list

            strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] " & _
                "FROM [iTempPick]"

            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Nothing and DBNull values fall to the equality branch because neither is a
                ' String.
                If TypeOf sp.Value Is String Then
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using da As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dsTempPick As New clsDsiTempPick
                    da.Fill(dsTempPick, "iTempPick")
                    Return dsTempPick

                End Using
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.GetRecord: Error retrieving data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Function

#End Region

#Region "DeleteQuery"

    ''' <summary>
    ''' Deletes the row with lngTempPickID on a connection of its own, opened from
    ''' ApplicationVariables.gConnectionString. The command runs outside any transaction the caller
    ''' holds, so the delete commits on its own and cannot be rolled back together with the caller's
    ''' other work.
    ''' </summary>
    Friend Shared Sub Delete(ByVal lngTempPickID As Int64)
        Dim strSQL As String
        Try
            strSQL = "DELETE FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

            Using cnDelete As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened explicitly, because ExecuteNonQuery does not open a
                ' closed connection the way Fill does.
                cnDelete.Open()

                Using cmdDelete As New SqlClient.SqlCommand(strSQL, cnDelete)
                    cmdDelete.Parameters.AddWithValue("@TempPickID", lngTempPickID)
                    ' The count of affected rows is discarded, so deleting an id that does not
                    ' exist finishes without any error or signal.
                    cmdDelete.ExecuteNonQuery()
                End Using
                cnDelete.Close()
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.Delete: Error deleting data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row with lngTempPickID on the caller's connection, which must already be open.
    ''' The command is given no transaction, so if that connection has a local transaction in
    ''' progress, SqlClient refuses to execute; that error reaches the caller wrapped in an
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal lngTempPickID As Int64)
        Try
            Dim strSQL As String = "DELETE FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

            Using cmdDelete As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdDelete.Parameters.AddWithValue("@TempPickID", lngTempPickID)
                ' As in the other Delete, zero matched rows is not treated as an error, and the
                ' connection is left open for the caller.
                cmdDelete.ExecuteNonQuery()
            End Using
        Catch thrExc As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiTempPick.Delete: Error deleting data from table ""iTempPick"": " & excError.Message, excError)
        End Try
    End Sub

#End Region

End Class
