#Region " Database Imports "
Imports System.Data.SqlClient
#End Region

''' <summary>
''' 	Database Connector class for table "xMobileMenu"
''' </summary>
''' <remarks>
''' 	Generated from [xMobileMenu].
''' </remarks>
Partial Friend NotInheritable Class clsDbxMobileMenu

#Region " Public Methods "
    ''' <summary>
    ''' 	Gets a data row for this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <returns>
    ''' 'data row' object for this database connector
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrxMobileMenu
        ' Stays Nothing when the table is empty, so callers must check for Nothing.
        Dim drxTemp As clsDrxMobileMenu = Nothing
        Try
            ' There is no WHERE or ORDER BY, so the row returned is whichever row the server sends
            ' first, not a fixed one.
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            Using cmd As New SqlCommand(strSQL, scConnection)
                Using adp As New SqlDataAdapter(cmd)
                    Using dtxTemp As New clsDtxMobileMenu
                        ' Fill opens scConnection if it is closed and closes it again afterwards.
                        ' An already open connection is left open, so the caller owns the
                        ' connection's lifetime.
                        adp.Fill(dtxTemp)

                        If dtxTemp.Rows.Count > 0 Then
                            ' This cast holds only while clsDtxMobileMenu builds its rows as
                            ' clsDrxMobileMenu.
                            drxTemp = CType(dtxTemp.Rows(0), clsDrxMobileMenu)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Rethrown unwrapped so that a thread abort is not reported as a data error.
            Throw
        Catch exGeneral As Exception
            ' Every other failure, including SQL errors and a failed cast, is wrapped with the
            ' original kept as InnerException.
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return drxTemp
    End Function

    ''' <summary>
    ''' 	Gets a data row for this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <param name="aspParams">SqlParamater objects used to match records to
    ''' return as 'data row' object</param>
    ''' <returns>
    ''' 'data row' object for this database connector
    ''' </returns>
    ''' <remarks>
    ''' The SqlParameters used in the SQL where clause are passed as objects
    ''' in the <paramref name="aspParams"/> argument and therefore the format
    ''' of the SQL statement and parameter naming conventions
    ''' must match the following examples:
    ''' <code>
    ''' cmd.CommandText = "SELECT field1, ... FROM [xMobileMenu] WHERE [field1] = @field1 AND [field2] = @field2
    ''' </code>
    ''' or
    ''' <code>
    ''' cmd.CommandText = "SELECT field1, ... FROM [xMobileMenu] WHERE [field1] &gt; @field1 AND [field2] &lt; @field2
    ''' </code>
    ''' with parameter names:
    ''' <code>
    ''' @field1, @field2, ....
    ''' </code>
    ''' Both SELECT and UPDATE statements are added to the SQL WHERE clause
    ''' using the same parameter name, thus the field names must be unique.
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxMobileMenu
        ' Stays Nothing when no row matches.
        Dim drxTemp As clsDrxMobileMenu = Nothing
        Try
            Dim alWhere As New List(Of String)

            ' <remarks>
            ' Both SELECT and UPDATE statements are added to the SQL WHERE clause
            ' using the same parameter name, thus the field names must be unique.
            ' </remarks>
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each pParam As SqlParameter In aspParams
                ' The name is used twice: as the bracketed column and as the placeholder. Without
                ' the leading "@" the clause could not be built, so such a name is rejected before
                ' any SQL is sent.
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Trim removes '@' from both ends of the name. Example: "@PrivilegeID" gives
                ' "[PrivilegeID] = @PrivilegeID". A DBNull value compared with = matches no rows.
                alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next pParam

            ' With no parameters the query runs unfiltered, and the first row of the whole table
            ' is returned.
            If alWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhere.ToArray(), " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection)
                ' A SqlParameter can belong to only one command's collection, so an object already
                ' held by another command's collection is rejected here.
                cmd.Parameters.AddRange(aspParams)

                Using adp As New SqlDataAdapter(cmd)
                    Using dtxTemp As New clsDtxMobileMenu
                        adp.Fill(dtxTemp)

                        If dtxTemp.Rows.Count > 0 Then
                            ' When several rows match, only the first is returned, and the query
                            ' has no ORDER BY to fix which one that is.
                            drxTemp = CType(dtxTemp.Rows(0), clsDrxMobileMenu)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return drxTemp
    End Function

    ''' <summary>
    ''' Works like GetDataRow with parameters, except that String values are matched with LIKE. The
    ''' caller must put any % or _ wildcards in the value itself.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxMobileMenu
        Dim drxTemp As clsDrxMobileMenu = Nothing
        Try
            Dim alWhere As New List(Of String)

            ' <remarks>
            ' Both SELECT and UPDATE statements are added to the SQL WHERE clause
            ' using the same parameter name, thus the field names must be unique.
            ' </remarks>
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each pParam As SqlParameter In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Only a String value selects LIKE. A string without wildcards still matches as if
                ' by equality. Numbers, Guids, booleans and DBNull use =.
                If TypeOf pParam.Value Is String Then
                    alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next pParam

            If alWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhere.ToArray(), " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddRange(aspParams)

                Using adp As New SqlDataAdapter(cmd)
                    Using dtxTemp As New clsDtxMobileMenu
                        adp.Fill(dtxTemp)

                        ' Returns the first matching row, or Nothing when the pattern matches no
                        ' row.
                        If dtxTemp.Rows.Count > 0 Then
                            drxTemp = CType(dtxTemp.Rows(0), clsDrxMobileMenu)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return drxTemp
    End Function

    ''' <summary>
    ''' 	Gets a data row for this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <returns>
    ''' 'data row' object for this database connector
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidMobileMenuID As Guid) As clsDrxMobileMenu
        Dim drxTemp As clsDrxMobileMenu = Nothing
        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"

            Using cmd As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers uniqueidentifier from the Guid, so the comparison is typed
                ' and no text conversion takes place.
                cmd.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)

                Using adp As New SqlDataAdapter(cmd)
                    Using dtxTemp As New clsDtxMobileMenu
                        adp.Fill(dtxTemp)

                        If dtxTemp.Rows.Count > 0 Then
                            ' MobileMenuID is matched exactly, so the result is the first row with
                            ' that id or Nothing.
                            drxTemp = CType(dtxTemp.Rows(0), clsDrxMobileMenu)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return drxTemp
    End Function

    ''' <summary>
    ''' 	Gets all rows from the database table that matches this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <returns>
    ''' Table object containing all database rows
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtxMobileMenu
        ' This table is not disposed, because the filled table is handed to the caller, who then
        ' owns it.
        Dim dtxTemp As clsDtxMobileMenu

        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            Using cmd As New SqlCommand(strSQL, scConnection)
                Using adp As New SqlDataAdapter(cmd)
                    ' Created inside the Try, so on failure no partly filled table is returned and
                    ' the wrapped exception propagates instead.
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

    ''' <summary>
    ''' 	Gets all rows from the database table that matches this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <param name="strOrderBy">Sort expression</param>
    ''' <returns>
    ''' Table object containing all database rows
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtxMobileMenu
        Dim dtxTemp As clsDtxMobileMenu

        Try
            ' CheckOrderBy runs inside the Try. A rejected or Nothing sort expression therefore
            ' surfaces as an ApplicationException before any query is sent.
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmd As New SqlCommand(strSQL, scConnection)
                Using adp As New SqlDataAdapter(cmd)
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

    ''' <summary>
    ''' 	Gets all rows from the database table that matches this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <param name="aspParams">List of SqlParameter objects used to match records to
    ''' return as a 'data table'</param>
    ''' <returns>
    ''' Table object containing all database rows
    ''' </returns>
    ''' <remarks>
    ''' The SqlParameters used in the SQL where clause are passed as objects
    ''' in the <paramref name="aspParams"/> argument and therefore the format
    ''' of the SQL statement and parameter naming conventions
    ''' must match the following examples:
    ''' <code>
    ''' cmd.CommandText = "SELECT field1, ... FROM [xMobileMenu] WHERE [field1] = @field1 AND [field2] = @field2
    ''' </code>
    ''' or
    ''' <code>
    ''' cmd.CommandText = "SELECT field1, ... FROM [xMobileMenu] WHERE [field1] &gt; @field1 AND [field2] &lt; @field2
    ''' </code>
    ''' with parameter names:
    ''' <code>
    ''' @field1, @field2, ....
    ''' </code>
    ''' Both SELECT and UPDATE statements are added to the SQL WHERE clause
    ''' using the same parameter name, thus the field names must be unique.
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim dtxTemp As clsDtxMobileMenu

        Try
            Dim alWhere As New List(Of String)

            ' <remarks>
            ' Both SELECT and UPDATE statements are added to the SQL WHERE clause
            ' using the same parameter name, thus the field names must be unique.
            ' </remarks>
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each pParam As SqlParameter In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                ' Same mapping as in GetDataRow: the parameter name minus its '@' becomes the
                ' column name.
                alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next pParam

            ' With no parameters, every row in the table is returned.
            If alWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhere.ToArray(), " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddRange(aspParams)

                Using adp As New SqlDataAdapter(cmd)
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

    ''' <summary>
    ''' 	Gets all rows from the database table that matches this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <param name="aspParams">List of SqlParameter objects used to match records to
    ''' return as a 'data table'</param>
    ''' <returns>
    ''' Table object containing all database rows
    ''' </returns>
    ''' <remarks>
    ''' The SqlParameters used in the SQL where clause are passed as objects
    ''' in the <paramref name="aspParams"/> argument and therefore the format
    ''' of the SQL statement and parameter naming conventions
    ''' must match the following examples:
    ''' <code>
    ''' cmd.CommandText = "SELECT field1, ... FROM [xMobileMenu] WHERE [field1] = @field1 AND [field2] = @field2
    ''' </code>
    ''' or
    ''' <code>
    ''' cmd.CommandText = "SELECT field1, ... FROM [xMobileMenu] WHERE [field1] &gt; @field1 AND [field2] &lt; @field2
    ''' </code>
    ''' with parameter names:
    ''' <code>
    ''' @field1, @field2, ....
    ''' </code>
    ''' Both SELECT and UPDATE statements are added to the SQL WHERE clause
    ''' using the same parameter name, thus the field names must be unique.
    ''' </remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim dtxTemp As clsDtxMobileMenu

        Try
            Dim alWhere As New List(Of String)
            ' <remarks>
            ' Both SELECT and UPDATE statements are added to the SQL WHERE clause
            ' using the same parameter name, thus the field names must be unique.
            ' </remarks>
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each pParam As SqlParameter In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next pParam

            If alWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhere.ToArray(), " AND ")
            End If

            ' ORDER BY must follow WHERE in SQL, so it is appended only after the filter is
            ' complete.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddRange(aspParams)

                Using adp As New SqlDataAdapter(cmd)
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim dtxTemp As clsDtxMobileMenu

        Try
            Dim alWhere As New List(Of String)

            ' <remarks>
            ' Both SELECT and UPDATE statements are added to the SQL WHERE clause
            ' using the same parameter name, thus the field names must be unique.
            ' </remarks>
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each pParam As SqlParameter In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                If TypeOf pParam.Value Is String Then
                    ' Only String values use LIKE, with wildcards supplied in the value. All other
                    ' values use =.
                    alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next pParam

            If alWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhere.ToArray(), " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddRange(aspParams)

                Using adp As New SqlDataAdapter(cmd)
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxMobileMenu
        Dim dtxTemp As clsDtxMobileMenu

        Try
            Dim alWhere As New List(Of String)

            ' <remarks>
            ' Both SELECT and UPDATE statements are added to the SQL WHERE clause
            ' using the same parameter name, thus the field names must be unique.
            ' </remarks>
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"

            For Each pParam As SqlParameter In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If

                If TypeOf pParam.Value Is String Then
                    alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    alWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next pParam

            If alWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhere.ToArray(), " AND ")
            End If

            ' Appended after WHERE, and validated before the command is created.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddRange(aspParams)

                Using adp As New SqlDataAdapter(cmd)
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

    ''' <summary>
    ''' 	Gets all rows from the database table that matches this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <returns>
    ''' Table object containing all database rows
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidMobileMenuID As Guid) As clsDtxMobileMenu
        Dim dtxTemp As clsDtxMobileMenu

        Try
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"

            Using cmd As New SqlCommand(strSQL, scConnection)
                ' The result holds only the rows whose id equals this Guid, possibly none.
                cmd.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)

                Using adp As New SqlDataAdapter(cmd)
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

    ''' <summary>
    ''' 	Gets all rows from the database table that matches this database connector
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to connect to the database</param>
    ''' <returns>
    ''' Table object containing all database rows
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidMobileMenuID As Guid) As clsDtxMobileMenu
        Dim dtxTemp As clsDtxMobileMenu

        Try
            ' The sort only orders the rows that share this one id.
            Dim strSQL As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)

                Using adp As New SqlDataAdapter(cmd)
                    dtxTemp = New clsDtxMobileMenu
                    adp.Fill(dtxTemp)
                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exGeneral As Exception
            Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exGeneral.Message, exGeneral)
        End Try

        Return dtxTemp
    End Function

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' This list must name the same columns as the SELECT. A column missing here is still returned
    ''' but cannot be sorted on.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = {"MobileMenuID", "PrivilegeID", "MobileMenuViewJob", "MobileMenuNewJob", "MobileMenuReceive", "MobileMenuRemove", "MobileMenuCheckIn", "MobileMenuCheckOut", "MobileMenuMove", "MobileMenuStocktake", "MobileMenuAdmin"}

#End Region

End Class
