' Reads the xMobileMenu table, either as a whole typed table (clsDtxMobileMenu) or as its first
' row (clsDrxMobileMenu). Each method opens its own connection from
' ApplicationVariables.gConnectionString, runs one SELECT of the same eleven columns, fills a new
' typed table and closes the connection before returning, so calls share no state. The ParamArray
' overloads turn each SqlParameter name into a condition, joined with AND: an equality test, or in
' the Like variants a LIKE test for String values. The Sort variants add caller-supplied ORDER BY
' text after any WHERE clause. Any failure except a thread abort is rethrown as an
' ApplicationException whose message names the class, GetDataRow or GetDataTable, and the table,
' with the original exception kept as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxMobileMenu

    ''' <summary>
    ''' Returns the first row of the unfiltered table, or Nothing when the table is empty. With no
    ''' ORDER BY, the database decides which row comes first, so callers that need a particular row
    ''' should use a filtered overload.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrxMobileMenu
        Dim _drReturn As clsDrxMobileMenu = Nothing

        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtxMobileMenu
                            da.Fill(dt)
                            ' When no rows come back, _drReturn stays Nothing, which is how every
                            ' GetDataRow variant reports "not found".
                            If dt.Rows.Count > 0 Then
                                _drReturn = CType(dt.Rows(0), clsDrxMobileMenu)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so the general handler below does not wrap it
            ' in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure, such as a connection error, bad SQL or an unknown column, is
            ' wrapped with the table name in the message. Callers therefore see
            ' ApplicationException, and the underlying cause is in InnerException.
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _drReturn
    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxMobileMenu
        Dim _drReturn As clsDrxMobileMenu = Nothing

        Try
            Dim aWhere As New List(Of String)

            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each _param As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so the '@' prefix is required.
                ' This exception is raised inside the Try, so the general handler wraps it again
                ' and it ends up as the InnerException.
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                ' Trim removes '@' from both ends of the name, so the rest must exactly match a
                ' column of xMobileMenu. An unknown name only fails when the server runs the
                ' query.
                aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next

            If aWhere.Count > 0 Then
                ' Conditions are joined with AND only, so a row must satisfy every parameter. A
                ' single condition produces no AND.
                strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            End If

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    ' The same parameter objects that named the conditions also supply their
                    ' values, so each placeholder in the WHERE text has exactly one matching
                    ' parameter.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtxMobileMenu
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                _drReturn = CType(dt.Rows(0), clsDrxMobileMenu)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _drReturn
    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxMobileMenu
        Dim _drReturn As clsDrxMobileMenu = Nothing

        Try
            Dim aWhere As New List(Of String)

            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                ' Only the runtime type of Value picks the operator. A Guid, Boolean or DBNull
                ' value takes the equality branch, and under SQL Server's default null handling "=
                ' NULL" matches no rows.
                If TypeOf _param.Value Is String Then
                    aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next

            If aWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            End If

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtxMobileMenu
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                _drReturn = CType(dt.Rows(0), clsDrxMobileMenu)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _drReturn
    End Function

    ''' <summary>
    ''' Looks up a row by its MobileMenuID. Nothing is returned when no row has this key.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidMobileMenuID As Guid) As clsDrxMobileMenu
        Dim _drReturn As clsDrxMobileMenu = Nothing

        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    ' AddWithValue infers the uniqueidentifier type from the Guid, so the WHERE
                    ' text can stay constant while the value changes.
                    cmd.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtxMobileMenu
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                _drReturn = CType(dt.Rows(0), clsDrxMobileMenu)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _drReturn
    End Function

    ''' <summary>
    ''' Returns every row of the table. Because the table is created before Fill, an empty source
    ''' yields an empty clsDtxMobileMenu, never Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtxMobileMenu
        Dim _dtReturn As clsDtxMobileMenu

        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cmd)
                        ' Unlike in the row methods, the table is not in a Using block, because it
                        ' is handed back to the caller, who then owns and disposes it.
                        _dtReturn = New clsDtxMobileMenu
                        da.Fill(_dtReturn)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _dtReturn
    End Function

    ''' <summary>
    ''' strOrderBy is appended as is after ORDER BY, so it must be valid ordering text such as
    ''' "[PrivilegeID], [MobileMenuID] DESC". An empty string leaves a bare ORDER BY; the server
    ''' then rejects the query, and the caller gets the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtxMobileMenu
        Dim _dtReturn As clsDtxMobileMenu

        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] ORDER BY " & strOrderBy

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cmd)
                        _dtReturn = New clsDtxMobileMenu
                        da.Fill(_dtReturn)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _dtReturn
    End Function

    ''' <summary>
    ''' Returns every row that matches all parameters by equality, with the WHERE clause built the
    ''' same way as in the filtered GetDataRow. Passing zero parameters returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim _dtReturn As clsDtxMobileMenu

        Try
            Dim aWhere As New List(Of String)

            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next

            If aWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            End If

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        _dtReturn = New clsDtxMobileMenu
                        da.Fill(_dtReturn)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _dtReturn
    End Function

    ''' <summary>
    ''' Combines the equality filter with ordering. SQL requires ORDER BY to follow WHERE, so the
    ''' ordering text is added only after the conditions are joined.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim _dtReturn As clsDtxMobileMenu

        Try
            Dim aWhere As New List(Of String)

            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next

            If aWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            End If

            ' For example, parameters "@PrivilegeID" and "@MobileMenuAdmin" with order
            ' "[MobileMenuID]" produce "WHERE [PrivilegeID] = @PrivilegeID AND [MobileMenuAdmin] =
            ' @MobileMenuAdmin ORDER BY [MobileMenuID]".
            strSQL &= " ORDER BY " & strOrderBy

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        _dtReturn = New clsDtxMobileMenu
                        da.Fill(_dtReturn)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _dtReturn
    End Function

    ''' <summary>
    ''' Table form of the LIKE search: String values become LIKE conditions, all other values use
    ''' equality, and every matching row is returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim _dtReturn As clsDtxMobileMenu

        Try
            Dim aWhere As New List(Of String)

            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                If TypeOf _param.Value Is String Then
                    aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next

            If aWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            End If

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        _dtReturn = New clsDtxMobileMenu
                        da.Fill(_dtReturn)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _dtReturn
    End Function

    ''' <summary>
    ''' Applies the LIKE filter and then the caller's ordering. The WHERE clause may mix LIKE and =
    ''' conditions, depending on each parameter's value type.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim _dtReturn As clsDtxMobileMenu

        Try
            Dim aWhere As New List(Of String)

            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                If TypeOf _param.Value Is String Then
                    aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    aWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next

            If aWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            End If

            ' Ordering is applied even when no parameters were given; in that case the text
            ' follows FROM [xMobileMenu] directly.
            strSQL &= " ORDER BY " & strOrderBy

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        _dtReturn = New clsDtxMobileMenu
                        da.Fill(_dtReturn)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _dtReturn
    End Function

    ''' <summary>
    ''' Returns a table of the rows whose MobileMenuID equals the Guid. The caller always gets a
    ''' clsDtxMobileMenu, even with zero rows, whereas GetDataRow(Guid) returns Nothing in that
    ''' case.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidMobileMenuID As Guid) As clsDtxMobileMenu
        Dim _dtReturn As clsDtxMobileMenu

        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlCommand(strSQL, cn)
                    ' The key is passed as a typed parameter, not concatenated, matching the fixed
                    ' placeholder in the query text above.
                    cmd.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                    Using da As New SqlDataAdapter(cmd)
                        _dtReturn = New clsDtxMobileMenu
                        da.Fill(_dtReturn)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & ex.Message, ex)
        End Try

        Return _dtReturn
    End Function

End Class
