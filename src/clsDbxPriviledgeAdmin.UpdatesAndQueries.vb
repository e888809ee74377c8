' Reads and writes rows of the xPriviledgeAdmin table in SQL Server through ADO.NET. The Update
' overloads come in three connection modes: one opens its own connection from gConnectionString,
' one uses a caller's connection, and one uses a caller's connection plus a transaction. The
' fixed-column form that writes all six non-key columns exists only for the two caller-connection
' modes, while all three modes have a ParamArray form that builds the SET list from parameter
' names. The query functions fill a new clsDtxPriviledgeAdmin through a SqlDataAdapter and return
' either that table or its first row, which is Nothing when no row comes back. Dynamic SQL text is
' built only from parameter names and from an ORDER BY string that must pass a regex check, so
' values always travel as parameters; failures are rethrown as ApplicationException with the
' original as inner exception, except ThreadAbortException, which passes through unchanged.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

#Region "Methods"

'--------------------------------------------------------------------------------------------------
' UPDATE RECORDS IN xPriviledgeAdmin
'--------------------------------------------------------------------------------------------------

Friend Shared Sub Update( _
ByVal guidPriviledgeAdminID As Guid, _
ParamArray ByVal aspParams() As SqlParameter)

    ' Collects one "[Column] = @Column" fragment per caller parameter; the fragments are joined
    ' with ", " to form the SET list.
    Dim lstUpdateClauseItems As New List(Of String)

    Try
        ' A parameter's name, minus its leading '@', is used as the column name, so @PrivilegeID
        ' becomes "[PrivilegeID] = @PrivilegeID". With no parameters at all, the SET list is empty
        ' and the server rejects the statement, which then surfaces as an ApplicationException.
        For Each spParam As SqlParameter In aspParams
            ' The name is spliced into the SQL text both as a column and as a parameter reference,
            ' so it must start with '@'. This exception is raised inside the Try, so the catch
            ' below wraps it again with the method prefix.
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            lstUpdateClauseItems.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        Next spParam

        ' The key always comes from guidPriviledgeAdminID through its own @PriviledgeAdminID
        ' parameter, so it is never part of the SET list built from aspParams.
        Dim strSQL As String = _
            "UPDATE [xPriviledgeAdmin] SET " & String.Join(", ", lstUpdateClauseItems.ToArray) & " " & _
            "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

        ' Opens and owns a connection for this single statement. The Using block disposes it even
        ' when an exception is thrown, so the explicit Close only runs on the success path.
        Using scConnection As New SqlConnection(gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The key parameter is typed explicitly as UniqueIdentifier, so its SQL type does
                ' not depend on inference from the Guid value.
                scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
                ' The caller's SqlParameter objects are attached as they are. A SqlParameter can
                ' belong to only one SqlParameterCollection, so the same objects should not be
                ' passed to a second call.
                scCommand.Parameters.AddRange(aspParams)
                ' The affected-row count is ignored, so an ID that matches no row changes nothing
                ' and raises no error.
                scCommand.ExecuteNonQuery()
            End Using
            scConnection.Close()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        ' ThreadAbortException is caught before the general handler and rethrown as it is, so a
        ' thread abort is never turned into an ApplicationException.
        Throw
    Catch ex As Exception
        ' Keeps the original exception as InnerException and copies its message into the new one,
        ' so the SQL error text stays visible to the caller.
        Throw New ApplicationException("clsDbxPriviledgeAdmin.Update: Error updating record in table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

End Sub

''' <summary>
''' Writes all six non-key columns at once on a connection the caller has already opened; this
''' method neither opens nor closes it. An argument of Nothing, or a Nullable with no value, writes
''' NULL rather than leaving the column unchanged.
''' </summary>
Friend Shared Sub Update( _
ByVal scConnection As SqlConnection, _
ByVal guidPriviledgeAdminID As Guid, _
ByVal strPriviledgeAdminForm As String, _
ByVal strPriviledgeAdminMenu As String, _
ByVal strPriviledgeAdminObjects As String, _
ByVal decPrivilegeID As Nullable(Of Decimal), _
ByVal blnPriviledgeAdminEnable As Nullable(Of Boolean), _
ByVal blnPriviledgeAdminVisible As Nullable(Of Boolean))

    Try
        Dim strSQL As String = _
            "UPDATE [xPriviledgeAdmin] SET [PriviledgeAdminForm] = @PriviledgeAdminForm, [PriviledgeAdminMenu] = @PriviledgeAdminMenu, [PriviledgeAdminObjects] = @PriviledgeAdminObjects, [PrivilegeID] = @PrivilegeID, [PriviledgeAdminEnable] = @PriviledgeAdminEnable, [PriviledgeAdminVisible] = @PriviledgeAdminVisible " & _
            "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

        Using scCommand As New SqlCommand(strSQL, scConnection)
            scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
            ' Each null check maps Nothing to DBNull.Value, because a parameter whose Value is
            ' Nothing is not sent as SQL NULL.
            If strPriviledgeAdminForm Is Nothing Then
                scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
            End If
            If strPriviledgeAdminMenu Is Nothing Then
                scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
            End If
            If strPriviledgeAdminObjects Is Nothing Then
                scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
            End If
            ' For Nullable arguments, HasValue decides between NULL and the value. When a value is
            ' present, assigning it to Value boxes the underlying Decimal or Boolean.
            If Not decPrivilegeID.HasValue Then
                scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
            End If
            If Not blnPriviledgeAdminEnable.HasValue Then
                scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
            End If
            If Not blnPriviledgeAdminVisible.HasValue Then
                scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
            End If
            ' A missing row again goes unreported, because the row count is discarded.
            scCommand.ExecuteNonQuery()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.Update: Error updating record in table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

End Sub

''' <summary>
''' Same dynamic SET building as the first overload, but it runs on the caller's open connection and
''' leaves that connection open afterwards.
''' </summary>
Friend Shared Sub Update( _
ByVal scConnection As SqlConnection, _
ByVal guidPriviledgeAdminID As Guid, _
ParamArray ByVal aspParams() As SqlParameter)

    Dim lstUpdateClauseItems As New List(Of String)

    Try
        For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            lstUpdateClauseItems.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        Next spParam

        Dim strSQL As String = _
            "UPDATE [xPriviledgeAdmin] SET " & String.Join(", ", lstUpdateClauseItems.ToArray) & " " & _
            "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

        ' The command is disposed here, but the connection belongs to the caller and is not
        ' touched.
        Using scCommand As New SqlCommand(strSQL, scConnection)
            scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
            scCommand.Parameters.AddRange(aspParams)
            scCommand.ExecuteNonQuery()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.Update: Error updating record in table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

End Sub

''' <summary>
''' Transactional version of the fixed-column update. The statement only becomes permanent when the
''' caller commits stTransaction, and a rollback undoes it.
''' </summary>
Friend Shared Sub Update( _
ByVal scConnection As SqlConnection, _
ByVal stTransaction As SqlTransaction, _
ByVal guidPriviledgeAdminID As Guid, _
ByVal strPriviledgeAdminForm As String, _
ByVal strPriviledgeAdminMenu As String, _
ByVal strPriviledgeAdminObjects As String, _
ByVal decPrivilegeID As Nullable(Of Decimal), _
ByVal blnPriviledgeAdminEnable As Nullable(Of Boolean), _
ByVal blnPriviledgeAdminVisible As Nullable(Of Boolean))

    Try
        Dim strSQL As String = _
            "UPDATE [xPriviledgeAdmin] SET [PriviledgeAdminForm] = @PriviledgeAdminForm, [PriviledgeAdminMenu] = @PriviledgeAdminMenu, [PriviledgeAdminObjects] = @PriviledgeAdminObjects, [PrivilegeID] = @PrivilegeID, [PriviledgeAdminEnable] = @PriviledgeAdminEnable, [PriviledgeAdminVisible] = @PriviledgeAdminVisible " & _
            "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

        ' Passing stTransaction binds the command to the caller's transaction. SqlClient refuses
        ' to run a command on a connection with a pending local transaction unless the command
        ' carries that transaction.
        Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
            scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
            ' NULL mapping is the same as in the non-transactional fixed-column overload: Nothing
            ' or no value writes NULL.
            If strPriviledgeAdminForm Is Nothing Then
                scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
            End If
            If strPriviledgeAdminMenu Is Nothing Then
                scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
            End If
            If strPriviledgeAdminObjects Is Nothing Then
                scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
            End If
            If Not decPrivilegeID.HasValue Then
                scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
            End If
            If Not blnPriviledgeAdminEnable.HasValue Then
                scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
            End If
            If Not blnPriviledgeAdminVisible.HasValue Then
                scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
            Else
                scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
            End If
            scCommand.ExecuteNonQuery()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.Update: Error updating record in table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

End Sub

''' <summary>
''' Transactional version of the ParamArray update. The same '@' rule applies, and the same failure
''' occurs when no parameters are given.
''' </summary>
Friend Shared Sub Update( _
ByVal scConnection As SqlConnection, _
ByVal stTransaction As SqlTransaction, _
ByVal guidPriviledgeAdminID As Guid, _
ParamArray ByVal aspParams() As SqlParameter)

    Dim lstUpdateClauseItems As New List(Of String)

    Try
        For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            lstUpdateClauseItems.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        Next spParam

        Dim strSQL As String = _
            "UPDATE [xPriviledgeAdmin] SET " & String.Join(", ", lstUpdateClauseItems.ToArray) & " " & _
            "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

        ' The command is enlisted in the caller's transaction, so the update takes effect only
        ' when that transaction commits.
        Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
            scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
            scCommand.Parameters.AddRange(aspParams)
            scCommand.ExecuteNonQuery()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.Update: Error updating record in table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

End Sub

'--------------------------------------------------------------------------------------------------
' GET DATA FROM xPriviledgeAdmin
'--------------------------------------------------------------------------------------------------

Friend Shared Function GetDataRow() As clsDrxPriviledgeAdmin

    ' Stays Nothing unless the query returns at least one row.
    Dim drxPriviledgeAdmin As clsDrxPriviledgeAdmin = Nothing

    Try
        ' The SELECT has no WHERE and no ORDER BY, so which row counts as "first" depends on the
        ' server's return order.
        Dim strSQL As String = _
            "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] " & _
            "FROM [xPriviledgeAdmin]"

        Using scConnection As New SqlConnection(gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' The typed table is created and disposed inside this call; only the selected
                    ' row leaves the method.
                    Using dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sdaAdapter.Fill(dtxPriviledgeAdmin)
                        ' An empty table leaves the result as Nothing, so callers must check for
                        ' Nothing rather than expect an exception.
                        If dtxPriviledgeAdmin.Rows.Count > 0 Then
                            drxPriviledgeAdmin = dtxPriviledgeAdmin.Rows(0)
                        End If
                    End Using
                End Using
            End Using
            scConnection.Close()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataRow: Error retrieving data from table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

    Return drxPriviledgeAdmin

End Function

Friend Shared Function GetDataRow( _
ByVal ParamArray aspParams() As SqlParameter) As clsDrxPriviledgeAdmin

    Dim drxPriviledgeAdmin As clsDrxPriviledgeAdmin = Nothing

    Try
        Dim lstAndClauseItems As New List(Of String)
        For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' Trim, unlike the TrimStart used in Update, strips '@' from both ends of the name
            ' before it is used as the column name.
            lstAndClauseItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        Next spParam

        Dim strSQL As String = _
            "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] " & _
            "FROM [xPriviledgeAdmin]"

        ' With no parameters, the WHERE clause is omitted and the result is the same as the
        ' unfiltered GetDataRow.
        If lstAndClauseItems.Count > 0 Then
            strSQL &= " WHERE " & Join(lstAndClauseItems.ToArray, " AND ")
        End If

        Using scConnection As New SqlConnection(gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Parameters must be attached before Fill runs, because the adapter executes this
                ' command as it stands.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sdaAdapter.Fill(dtxPriviledgeAdmin)
                        If dtxPriviledgeAdmin.Rows.Count > 0 Then
                            drxPriviledgeAdmin = dtxPriviledgeAdmin.Rows(0)
                        End If
                    End Using
                End Using
            End Using
            scConnection.Close()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataRow: Error retrieving data from table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

    Return drxPriviledgeAdmin

End Function

Friend Shared Function GetDataRowLike( _
ByVal ParamArray aspParams() As SqlParameter) As clsDrxPriviledgeAdmin

    Dim drxPriviledgeAdmin As clsDrxPriviledgeAdmin = Nothing

    Try
        Dim lstAndClauseItems As New List(Of String)
        For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' The choice is made on the runtime type of Value. A DBNull or numeric value uses "=",
            ' and a string without wildcards behaves like an equality test.
            If TypeOf spParam.Value Is String Then
                lstAndClauseItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
            Else
                lstAndClauseItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
        Next spParam

        Dim strSQL As String = _
            "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] " & _
            "FROM [xPriviledgeAdmin]"

        If lstAndClauseItems.Count > 0 Then
            strSQL &= " WHERE " & Join(lstAndClauseItems.ToArray, " AND ")
        End If

        Using scConnection As New SqlConnection(gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sdaAdapter.Fill(dtxPriviledgeAdmin)
                        If dtxPriviledgeAdmin.Rows.Count > 0 Then
                            drxPriviledgeAdmin = dtxPriviledgeAdmin.Rows(0)
                        End If
                    End Using
                End Using
            End Using
            scConnection.Close()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataRow: Error retrieving data from table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

    Return drxPriviledgeAdmin

End Function

''' <summary>
''' Lookup by primary key; returns Nothing when no row has this ID.
''' </summary>
Friend Shared Function GetDataRow( _
ByVal guidPriviledgeAdminID As Guid) As clsDrxPriviledgeAdmin

    Dim drxPriviledgeAdmin As clsDrxPriviledgeAdmin = Nothing

    Try
        Dim strSQL As String = _
            "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] " & _
            "FROM [xPriviledgeAdmin] " & _
            "WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

        Using scConnection As New SqlConnection(gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid, which maps to uniqueidentifier.
                scCommand.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sdaAdapter.Fill(dtxPriviledgeAdmin)
                        If dtxPriviledgeAdmin.Rows.Count > 0 Then
                            drxPriviledgeAdmin = dtxPriviledgeAdmin.Rows(0)
                        End If
                    End Using
                End Using
            End Using
            scConnection.Close()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataRow: Error retrieving data from table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

    Return drxPriviledgeAdmin

End Function

''' <summary>
''' Returns every row, unsorted. When the table is empty, the result is an empty
''' clsDtxPriviledgeAdmin rather than Nothing.
''' </summary>
Friend Shared Function GetDataTable() As clsDtxPriviledgeAdmin

    Dim dtxPriviledgeAdmin As clsDtxPriviledgeAdmin

    Try
        Dim strSQL As String = _
            "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] " & _
            "FROM [xPriviledgeAdmin]"

        Using scConnection As New SqlConnection(gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' The table is not wrapped in Using because it is handed to the caller, who
                    ' then owns it.
                    dtxPriviledgeAdmin = New clsDtxPriviledgeAdmin
                    sdaAdapter.Fill(dtxPriviledgeAdmin)
                End Using
            End Using
            scConnection.Close()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

    Return dtxPriviledgeAdmin

End Function

''' <summary>
''' Like GetDataTable, but strOrderBy is appended to the SQL text verbatim, so it is checked item by
''' item before use.
''' </summary>
Friend Shared Function GetDataTableSort( _
ByVal strOrderBy As String) As clsDtxPriviledgeAdmin

    Dim dtxPriviledgeAdmin As clsDtxPriviledgeAdmin

    Try
        ' Nothing is treated as an empty string. Splitting on commas yields one item for each sort
        ' term, and an empty item (from Nothing, "" or a trailing comma) fails the pattern,
        ' because \w+ needs at least one character.
        For Each strOrderItem As String In If(strOrderBy, "").Split(","c)
            ' Each item must be an optional qualifier ending in '.', then an identifier with
            ' optional brackets, then an optional ASC or DESC, ignoring case. "PrivilegeID DESC,
            ' [PriviledgeAdminForm]" passes, while "PrivilegeID; DELETE" fails on the ';'.
            If Not Regex.IsMatch(strOrderItem, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                ' Thrown inside the Try, so the caller receives it wrapped with the GetDataTable
                ' prefix.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next strOrderItem

        ' The pattern checks only the form of each name. A column that does not exist passes the
        ' check here and fails at the server instead.
        Dim strSQL As String = _
            "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] " & _
            "FROM [xPriviledgeAdmin] ORDER BY " & strOrderBy

        Using scConnection As New SqlConnection(gConnectionString)
            scConnection.Open()
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtxPriviledgeAdmin = New clsDtxPriviledgeAdmin
                    sdaAdapter.Fill(dtxPriviledgeAdmin)
                End Using
            End Using
            scConnection.Close()
        End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
        Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " & ex.Message, ex)
    End Try

    Return dtxPriviledgeAdmin

End Function

#End Region

End Class
