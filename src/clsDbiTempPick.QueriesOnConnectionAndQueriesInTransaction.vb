' Reads rows of the iTempPick table (TempPickID, InventoryItemTrackingID, TempPickQty,
' TempBackOrderQty) through a SqlDataAdapter and returns them as a clsDsiTempPick data set, a
' single clsDriTempPick row or a clsDtiTempPick table. The data-set methods run on a bare
' connection, while the row and table methods also take a SqlTransaction and attach it to their
' command. The ParamArray overloads turn each SqlParameter into a WHERE condition whose column is
' the parameter name without its '@', and join the conditions with AND. The Like variants compare
' String values with LIKE instead of =. Every method lets ThreadAbortException through unchanged
' and wraps any other failure in an ApplicationException that keeps the original as its inner
' exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempPick

#Region "GetDataSet Methods"

    ''' <summary>
    ''' Fills a new clsDsiTempPick under the table name "iTempPick" with the rows whose TempPickID
    ''' equals lngTempPickID, sorted by strOrderBy. The command runs on scConnection with no
    ''' transaction attached.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngTempPickID As Long) As clsDsiTempPick
        Try
            ' strOrderBy is appended verbatim after ORDER BY, so it must be a valid sort list such
            ' as "[TempPickQty] DESC". An empty string leaves a bare ORDER BY, the query fails,
            ' and the failure surfaces as the ApplicationException below.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] WHERE [TempPickID] = @TempPickID ORDER BY " & strOrderBy
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, so @TempPickID is sent
                ' as bigint.
                scmCommand.Parameters.AddWithValue("@TempPickID", lngTempPickID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dstDataSet As New clsDsiTempPick
                    ' Fill opens scConnection if it is closed and closes it again afterwards; an
                    ' already open connection is left open. When no row matches, the method still
                    ' returns the data set, with zero rows in iTempPick.
                    sdaAdapter.Fill(dstDataSet, "iTempPick")
                    Return dstDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' The abort is rethrown as it is, so that it does not end up hidden inside the
            ' ApplicationException built by the next handler.
            Throw
        Catch ex As Exception
            ' Any other failure is wrapped with the method and table name, and the original
            ' exception is kept as InnerException so the SqlException details stay reachable.
            Throw New System.ApplicationException("clsDbiTempPick.GetDataSet: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same ID filter as GetDataSetSort but without ORDER BY, on scConnection alone, so
    ''' the order of any returned rows is left to the server.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngTempPickID As Long) As clsDsiTempPick
        Try
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] WHERE [TempPickID] = @TempPickID"
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddWithValue("@TempPickID", lngTempPickID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dstDataSet As New clsDsiTempPick
                    sdaAdapter.Fill(dstDataSet, "iTempPick")
                    Return dstDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetRecord: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempPick
        Try
            ' Build list of parameters.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            ' Example: @InventoryItemTrackingID = 7 and @TempPickQty = 3 produce "... FROM
            ' [iTempPick] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID AND
            ' [TempPickQty] = @TempPickQty".
            For Each spmParam As SqlParameter In aspParams
                ' Ensure Parameters begin with "@".
                If Not spmParam.ParameterName.StartsWith("@") Then
                    ' A name without the leading '@' would put a bare identifier into the SQL, so
                    ' it is rejected before the command is built. This throw is itself caught and
                    ' wrapped by the generic handler at the end of the method.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                End If
                ' Trim strips every '@' from both ends, so "@@TempPickID" also maps to
                ' [TempPickID]. The text after the '@' must match a column name of iTempPick, or
                ' the query fails.
                lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
            Next

            ' Append WHERE clause to SELECT statement.
            If lstWhere.Count > 0 Then
                ' When aspParams is empty, no WHERE is added and every row of the table is
                ' returned.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The caller's SqlParameter objects are added to this command as they are. A
            ' SqlParameter that already belongs to another command's collection makes AddRange
            ' throw, so each call needs parameters not used by another command.
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Add array of parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dstDataSet As New clsDsiTempPick
                    sdaAdapter.Fill(dstDataSet, "iTempPick")
                    Return dstDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetRecord: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like the ParamArray GetRecord, except that a parameter whose Value is a String is
    ''' compared with LIKE, so % and _ in that value act as wildcards. Any other value, including
    ''' Nothing or DBNull, is compared with =.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempPick
        Try
            ' Build list of parameters.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            For Each spmParam As SqlParameter In aspParams
                ' Ensure Parameters begin with "@".
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                End If
                If TypeOf spmParam.Value Is String Then
                    ' Example: a String value "AB%" for a parameter @Col produces "[Col] LIKE
                    ' @Col", which matches every value starting with AB.
                    lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                Else
                    lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next

            ' Append WHERE clause to SELECT statement.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Add array of parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dstDataSet As New clsDsiTempPick
                    sdaAdapter.Fill(dstDataSet, "iTempPick")
                    Return dstDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetRecord: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "GetDataRow Methods"

    ''' <summary>
    ''' Returns the first row of the whole table as a clsDriTempPick, read inside stTransaction, or
    ''' Nothing when the table is empty. With no WHERE and no ORDER BY, which row comes first is not
    ''' fixed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriTempPick
        Dim driTempPick As clsDriTempPick = Nothing
        Try
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            ' When scConnection has a pending transaction, SqlCommand requires that same
            ' transaction here. Nothing is accepted only when no transaction is open on the
            ' connection.
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtbDataTable As New clsDtiTempPick
                        ' Fill loads every row the query returns, even though only the first one
                        ' is kept.
                        sdaAdapter.Fill(dtbDataTable)
                        If dtbDataTable.Rows.Count > 0 Then
                            ' The first row is cast directly, relying on clsDtiTempPick holding
                            ' clsDriTempPick rows; an empty table leaves driTempPick as Nothing.
                            driTempPick = CType(dtbDataTable.Rows(0), clsDriTempPick)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataRow: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
        ' The return sits outside the Try so that the Nothing default reaches the caller when no
        ' row was found.
        Return driTempPick
    End Function

    ''' <summary>
    ''' Builds the same AND-joined equality WHERE clause as the ParamArray GetRecord, runs it inside
    ''' stTransaction and returns the first matching row, or Nothing if no row matches.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriTempPick
        Dim driTempPick As clsDriTempPick = Nothing
        Try
            ' Build list of parameters.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            For Each spmParam As SqlParameter In aspParams
                ' Ensure Parameters begin with "@".
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                End If
                lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
            Next
            ' Append WHERE clause to SELECT statement.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Add array of parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtbDataTable As New clsDtiTempPick
                        sdaAdapter.Fill(dtbDataTable)
                        If dtbDataTable.Rows.Count > 0 Then
                            driTempPick = CType(dtbDataTable.Rows(0), clsDriTempPick)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataRow: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
        Return driTempPick
    End Function

    ''' <summary>
    ''' Combines GetRecordLike's rule (LIKE for String values, = otherwise) with GetDataRow's
    ''' single-row result. If several rows match, only the first one the server returns is kept.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriTempPick
        Dim driTempPick As clsDriTempPick = Nothing
        Try
            ' Build list of parameters.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            For Each spmParam As SqlParameter In aspParams
                ' Ensure Parameters begin with "@".
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                End If
                ' The test is on the runtime type of Value, so "5" stored as a String uses LIKE,
                ' while the Long 5 uses =.
                If TypeOf spmParam.Value Is String Then
                    lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                Else
                    lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next
            ' Append WHERE clause to SELECT statement.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Add array of parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtbDataTable As New clsDtiTempPick
                        sdaAdapter.Fill(dtbDataTable)
                        If dtbDataTable.Rows.Count > 0 Then
                            driTempPick = CType(dtbDataTable.Rows(0), clsDriTempPick)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataRow: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
        Return driTempPick
    End Function

    ''' <summary>
    ''' Looks up one row by TempPickID inside stTransaction. It returns Nothing when no row has that
    ''' ID, so callers must check for Nothing before using the result.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngTempPickID As Long) As clsDriTempPick
        Dim driTempPick As clsDriTempPick = Nothing
        Try
            ' The ID is bound as a parameter rather than concatenated, so only the value changes
            ' between calls and the SQL text stays fixed.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] WHERE [TempPickID] = @TempPickID"
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@TempPickID", lngTempPickID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtbDataTable As New clsDtiTempPick
                        sdaAdapter.Fill(dtbDataTable)
                        If dtbDataTable.Rows.Count > 0 Then
                            driTempPick = CType(dtbDataTable.Rows(0), clsDriTempPick)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataRow: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
        Return driTempPick
    End Function
#End Region

#Region "GetDataTable Methods"

    ''' <summary>
    ''' Returns every row of iTempPick in a new clsDtiTempPick, read within stTransaction; an empty
    ''' table yields a table with zero rows, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiTempPick
        Try
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dtbDataTable As New clsDtiTempPick
                    ' Unlike in the GetDataRow methods, the table is not in a Using block, because
                    ' it is handed back to the caller, who then owns it.
                    sdaAdapter.Fill(dtbDataTable)
                    Return dtbDataTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataTable: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' strOrderBy is inserted as raw SQL after ORDER BY, so it must name columns of iTempPick, e.g.
    ''' "[TempPickID] ASC, [TempPickQty] DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiTempPick
        Try
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] ORDER BY " & strOrderBy
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dtbDataTable As New clsDtiTempPick
                    sdaAdapter.Fill(dtbDataTable)
                    Return dtbDataTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataTable: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality-filtered form of GetDataTable. With no parameters it returns the whole table, the
    ''' same as the two-argument overload.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempPick
        ' Declared outside the Try but assigned only just before Fill, so it never escapes
        ' half-built; on failure the exception replaces any return value.
        Dim dtbDataTable As clsDtiTempPick
        Try
            ' Build list of parameters.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            For Each spmParam As SqlParameter In aspParams
                ' Ensure Parameters begin with "@".
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                End If
                lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
            Next

            ' Append WHERE clause to SELECT statement.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Add array of parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtbDataTable = New clsDtiTempPick
                    sdaAdapter.Fill(dtbDataTable)
                    Return dtbDataTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataTable: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same filtering as the ParamArray GetDataTable, followed by a caller-supplied sort over the
    ''' filtered rows.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempPick
        Dim dtbDataTable As clsDtiTempPick
        Try
            ' Build list of parameters.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            For Each spmParam As SqlParameter In aspParams
                ' Ensure Parameters begin with "@".
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                End If
                lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
            Next

            ' Append WHERE clause to SELECT statement.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY is appended after the optional WHERE because SQL requires that order.
            ' Example: strOrderBy "[TempPickQty] DESC" with @InventoryItemTrackingID gives "...
            ' WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID ORDER BY [TempPickQty]
            ' DESC". With no parameters, the ORDER BY follows FROM directly.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Add array of parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtbDataTable = New clsDtiTempPick
                    sdaAdapter.Fill(dtbDataTable)
                    Return dtbDataTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTempPick.GetDataTable: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' LIKE-or-equality filtered table version. Unlike GetDataRowLike, it returns all matching rows
    ''' rather than only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempPick
        Dim dtbDataTable As clsDtiTempPick
        Try
            ' Build list of parameters.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"
            For Each spmParam As SqlParameter In aspParams
                ' Ensure Parameters begin with "@".
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                End If
                ' Only String values switch to LIKE; a String parameter with no wildcard
                ' characters still goes through LIKE, so its comparison follows LIKE rules rather
                ' than =.
                If TypeOf spmParam.Value Is String Then
                    lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                Else
                    lstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next

            ' Append WHERE clause to SELECT statement.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Add array of parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtbDataTable = New clsDtiTempPick
                    sdaAdapter.Fill(dtbDataTable)
                    Return dtbDataTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All GetDataTable overloads use this same message prefix. The inner exception carries
            ' the underlying SqlException or the '@' check message.
            Throw New System.ApplicationException("clsDbiTempPick.GetDataTable: " & _
             "Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try
    End Function
#End Region

End Class
