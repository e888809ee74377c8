Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbiJobCopyRegister
#Region " SQL Update Method "

    ''' <summary>
    '''  Updates a record in the table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="scConnection">A valid, open connection object which will be 
    ''' used to execute the SQL UPDATE statement in the database. 
    ''' </param>
    ''' <param name="stTransaction">An optional transaction object which will be 
    ''' used to execute the SQL UPDATE statement in the database. Pass Nothing if
    ''' transactions are not being used. 
    ''' </param>
    ''' <param name="guidJobCopyRegisterID">The data for the column "JobCopyRegisterID". 
    ''' Cannot be Null.
    ''' </param>
    ''' <param name="aspParams">An array of parameters which will be set in the 
    ''' SqlCommand object before this method is executed.
    ''' </param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal guidJobCopyRegisterID As System.Guid, _
                             ByVal ParamArray aspParams As SqlParameter())
        Try

#Region " Convert Parameters To Statement "

            ' Each caller parameter becomes one SET assignment, e.g. "@JobCopyRegisterTo" gives
            ' "[JobCopyRegisterTo] = @JobCopyRegisterTo". With no parameters the SET list is
            ' empty, the statement fails at the server, and the error surfaces through the wrapped
            ' exception below.
            Dim astrParams As New List(Of String) ' An array of strings used to hold the SET clauses 
            For Each p As SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   p.ParameterName)
                Else
                    astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                   "] = " & p.ParameterName)
                End If
            Next

#End Region

#Region " Write Sql Statement "

            ' The row is chosen only by guidJobCopyRegisterID. A caller parameter named
            ' @JobCopyRegisterID would clash with the key parameter added below, and the command
            ' fails on the duplicate name.
            Dim strSql As String ' Holds the SQL statement
            strSql = "UPDATE [iJobCopyRegister] SET " & _
                        String.Join(", ", astrParams.ToArray) & _
                        " WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

#End Region

#Region " Execute Query "

            ' Update does not open or close scConnection; the caller owns it. If a transaction is
            ' pending on that connection, stTransaction must be that transaction, because
            ' SqlClient will not run a command without it on such a connection.
            Using cm As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add the parameter for the query
                cm.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                ' Execute the non query command
                cm.Parameters.AddRange(aspParams)
                ' The affected-row count is discarded, so an ID that matches no row completes
                ' without error.
                cm.ExecuteNonQuery()

            End Using

#End Region

        Catch Ex1 As Threading.ThreadAbortException

            ' Rethrown bare so a thread abort keeps its type and is not wrapped into the
            ' ApplicationException below.
            Throw

        Catch Ex As Exception

            ' This also catches the ApplicationExceptions thrown above for bad parameter names.
            ' Callers see them under this method's prefix, with the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiJobCopyRegister.Update: " & _
                                           "Error updating record in table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
    End Sub

#End Region
#Region " GetDataRow Methods "
    ''' <summary>
    ''' Returns the first row or first row that satisfies the search criteria
    ''' from the result table of a database SELECT query
    ''' in the table "iJobCopyRegister".
    ''' </summary>
    ''' <returns>One clsDriJobCopyRegister object if successful; 
    ''' Nothing if the query returns no rows.
    ''' </returns>
    Friend Shared Function GetDataRow() As clsDriJobCopyRegister
        Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
        Try
            Dim strSql As String ' Holds the SQL SELECT query
            ' No WHERE and no ORDER BY, so the server decides which row comes first. Repeated
            ' calls are not bound to return the same row.
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object
                Using cm As New SqlCommand(strSql, cn)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Using dti As New clsDtiJobCopyRegister
                            da.Fill(dti)
                            ' If the datatable table returned a row
                            If dti.Rows.Count > 0 Then
                                ' The cast holds only when clsDtiJobCopyRegister creates its rows
                                ' as clsDriJobCopyRegister; otherwise InvalidCastException is
                                ' raised and wrapped below. Only the first row is kept and any
                                ' others are dropped.
                                driJobCopyRegister = DirectCast(dti.Rows(0), clsDriJobCopyRegister)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
        Return driJobCopyRegister
    End Function

    ''' <summary>
    '''  Returns the first row of the table "iJobCopyRegister" for a given set of
    '''  field(s) if it exists.
    ''' </summary>
    ''' <returns>One clsDriJobCopyRegister object if successful; 
    ''' Nothing if the query returns no rows.
    ''' </returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriJobCopyRegister
        Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
        Try

#Region " Convert Parameters To Statement "

            Dim astrParams As New List(Of String) ' An array of strings used to hold the WHERE clauses 
            For Each p As SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   p.ParameterName)
                Else
                    astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                   "] = " & p.ParameterName)
                End If
            Next

#End Region

#Region " Write Sql Statement "

            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            If astrParams.Count > 0 Then
                ' Example: parameters @JobCopyRegisterFrom and @JobCopyRegisterTo give " WHERE
                ' [JobCopyRegisterFrom] = @JobCopyRegisterFrom AND [JobCopyRegisterTo] =
                ' @JobCopyRegisterTo". With no parameters there is no WHERE, and the first row of
                ' the whole table is returned. A DBNull value under "=" matches no rows, since
                ' NULL = NULL is not true in SQL Server by default.
                strSql &= " WHERE " & Join(astrParams.ToArray, " AND ")
            End If

#End Region

#Region " Execute Query "

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object and set the parameters
                Using cm As New SqlCommand(strSql, cn)
                    ' The SqlParameter objects join this command's collection and are not removed
                    ' when it is disposed. The same objects therefore cannot be passed to a second
                    ' call; build new ones each time.
                    cm.Parameters.AddRange(aspParams)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Using dti As New clsDtiJobCopyRegister
                            da.Fill(dti)
                            ' If the datatable table returned a row
                            If dti.Rows.Count > 0 Then
                                driJobCopyRegister = DirectCast(dti.Rows(0), clsDriJobCopyRegister)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using

#End Region

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
        Return driJobCopyRegister
    End Function

    ''' <summary>
    ''' Returns the first row of the table "iJobCopyRegister" with a partial search 
    ''' of the record(s) if it exists.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters by which to search the table with the 
    ''' LIKE operator</param>
    ''' <returns>One clsDriJobCopyRegister object if successful; 
    ''' Nothing if the query returns no rows.
    ''' </returns>
    ''' <remarks>N.B. LIKE search only applies to string values (char, varchar, etc), 
    ''' not numerical (int, float, etc) or date (date, datetime, etc).</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriJobCopyRegister
        Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
        Try

#Region " Convert Parameters To Statement "

            Dim astrParams As New List(Of String) ' An array of strings used to hold the WHERE clauses 
            For Each p As SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   p.ParameterName)
                Else
                    ' Only String values use LIKE. The value is sent unchanged, so the caller must
                    ' supply any % or _ wildcards; without them only the whole text matches. Every
                    ' other value, including DBNull, is compared with "=".
                    If TypeOf (p.Value) Is String Then
                        astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                       "] LIKE " & p.ParameterName)
                    Else
                        astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                       "] = " & p.ParameterName)
                    End If
                End If
            Next

#End Region

#Region " Write Sql Statement "

            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            If astrParams.Count > 0 Then
                strSql &= " WHERE " & Join(astrParams.ToArray, " AND ")
            End If

#End Region

#Region " Execute Query "

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object and set the parameters
                Using cm As New SqlCommand(strSql, cn)
                    cm.Parameters.AddRange(aspParams)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Using dti As New clsDtiJobCopyRegister
                            da.Fill(dti)
                            ' If the datatable table returned a row
                            If dti.Rows.Count > 0 Then
                                driJobCopyRegister = DirectCast(dti.Rows(0), clsDriJobCopyRegister)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using

#End Region

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
        Return driJobCopyRegister
    End Function

    ''' <summary>
    ''' Returns a DataRow object based on the table's primary 
    ''' key(s) if it exists.
    ''' </summary>
    ''' <param name="guidJobCopyRegisterID">The data for the column "JobCopyRegisterID". 
    ''' Cannot be Null.
    ''' </param>
    ''' <returns>One clsDriJobCopyRegister object if successful; 
    ''' Nothing if the query returns no rows.
    ''' </returns>
    Friend Shared Function GetDataRow(ByVal guidJobCopyRegisterID As System.Guid) As clsDriJobCopyRegister
        Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
        Try
            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister] " & _
                     "WHERE [JobCopyRegisterID] = @JobCopyRegisterID"
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object and set the parameters
                Using cm As New SqlCommand(strSql, cn)

                    ' AddWithValue infers UniqueIdentifier from the Guid, matching the explicit
                    ' type Update uses for the same key.
                    cm.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)

                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Using dti As New clsDtiJobCopyRegister
                            da.Fill(dti)
                            ' If the datatable table returned a row
                            If dti.Rows.Count > 0 Then
                                driJobCopyRegister = DirectCast(dti.Rows(0), clsDriJobCopyRegister)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
        Return driJobCopyRegister
    End Function

#End Region
#Region " GetDataTable Methods "

    ''' <summary>
    ''' Returns a iJobCopyRegisterDataTable object filled with the results of 
    ''' a SELECT database query
    ''' against the table "iJobCopyRegister".
    ''' </summary>
    ''' <returns>A filled iJobCopyRegisterDataTable object if successful; 
    ''' An empty iJobCopyRegisterDataTable if the query returns no rows.
    ''' </returns>
    Friend Shared Function GetDataTable() As clsDtiJobCopyRegister
        Try
            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object
                Using cm As New SqlCommand(strSql, cn)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Dim dti As New clsDtiJobCopyRegister
                        da.Fill(dti)
                        ' dti is not in a Using block, so the filled table outlives the adapter
                        ' and the caller owns it. With no rows it comes back empty, never Nothing.
                        GetDataTable = dti
                    End Using
                End Using
                cn.Close()
            End Using
        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a iJobCopyRegisterDataTable object filled with the results of
    ''' a SELECT database query
    ''' against the table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="strOrderBy">A string representing field names by which to order the DataView. 
    ''' Cannot be Nullsort.
    ''' </param>
    ''' <returns>A filled iJobCopyRegisterDataTable object if successful; 
    ''' An empty iJobCopyRegisterDataTable if the query returns no rows.
    ''' </returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiJobCopyRegister
        Try
            Dim strSql As String ' Holds the SQL SELECT query
            ' GetOrderByClause runs while the SQL text is built, before cn.Open, so a bad sort
            ' term throws without touching the database.
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister] " & _
                     "ORDER BY " & GetOrderByClause(strOrderBy)
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object
                Using cm As New SqlCommand(strSql, cn)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Dim dti As New clsDtiJobCopyRegister
                        da.Fill(dti)
                        GetDataTableSort = dti
                    End Using
                End Using
                cn.Close()
            End Using
        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a iJobCopyRegisterDataTable object filled with the results of
    ''' a SELECT database query
    ''' against the table "iJobCopyRegister". If optional parameters are supplied,
    ''' the WHERE clause will include all the fields contained in the parameters.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters by which to search the table with the 
    ''' AND operator</param>
    ''' <returns>A filled iJobCopyRegisterDataTable object if successful; 
    ''' An empty iJobCopyRegisterDataTable if the query returns no rows.
    ''' </returns>

    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        Try

#Region " Convert Parameters To Statement "

            Dim astrParams As New List(Of String) ' An array of strings used to hold the WHERE clauses 
            For Each p As SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   p.ParameterName)
                Else
                    astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                   "] = " & p.ParameterName)
                End If
            Next

#End Region

#Region " Write Sql Statement "

            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            If astrParams.Count > 0 Then
                ' With no parameters this returns the whole table, the same as the parameterless
                ' overload.
                strSql &= " WHERE " & Join(astrParams.ToArray, " AND ")
            End If

#End Region

#Region " Execute Query "

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object and set the parameters
                Using cm As New SqlCommand(strSql, cn)
                    cm.Parameters.AddRange(aspParams)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Dim dti As New clsDtiJobCopyRegister
                        da.Fill(dti)
                        GetDataTable = dti
                    End Using
                End Using
                cn.Close()
            End Using

#End Region

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a iJobCopyRegisterDataTable object filled with the sorted results of
    ''' a SELECT database query
    ''' against the table "iJobCopyRegister". If optional parameters are supplied,
    ''' the WHERE clause will include all the fields passed in.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters by which to search the table with the 
    ''' AND operator</param>
    ''' <param name="strOrderBy">A string representing field names by which to order the DataView. 
    ''' Cannot be Nullsort.
    ''' </param>
    ''' <returns>A filled iJobCopyRegisterDataTable object if successful; 
    ''' An empty iJobCopyRegisterDataTable if the query returns no rows.
    ''' </returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                    ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        Try

#Region " Convert Parameters To Statement "

            Dim astrParams As New List(Of String) ' An array of strings used to hold the WHERE clauses 
            For Each p As SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   p.ParameterName)
                Else
                    astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                   "] = " & p.ParameterName)
                End If
            Next

#End Region

#Region " Write Sql Statement "

            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            If astrParams.Count > 0 Then
                strSql &= " WHERE " & Join(astrParams.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended last. The sort text is
            ' checked before the connection opens.
            strSql &= " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

#Region " Execute Query "

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object and set the parameters
                Using cm As New SqlCommand(strSql, cn)
                    cm.Parameters.AddRange(aspParams)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Dim dti As New clsDtiJobCopyRegister
                        da.Fill(dti)
                        GetDataTableSort = dti
                    End Using
                End Using
                cn.Close()
            End Using

#End Region

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a iJobCopyRegisterDataTable object filled with the results of
    ''' a SELECT database query
    ''' against the table "iJobCopyRegister" with a partial search of the record(s). 
    ''' If optional parameters are supplied,
    ''' the WHERE clause will include all the fields contained in the parameters.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters by which to search the table with the 
    ''' LIKE operator</param>
    ''' <returns>A filled iJobCopyRegisterDataTable object if successful; 
    ''' An empty iJobCopyRegisterDataTable if the query returns no rows.
    ''' </returns>

    ''' <remarks>N.B. LIKE search only applies to string values (char, varchar, etc), 
    ''' not numerical (int, float, etc) or date (date, datetime, etc).</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        Try

#Region " Convert Parameters To Statement "

            Dim astrParams As New List(Of String) ' An array of strings used to hold the WHERE clauses 
            For Each p As SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   p.ParameterName)
                Else
                    ' Same rule as GetDataRowLike: LIKE for String values only, "=" otherwise,
                    ' with wildcards supplied by the caller.
                    If TypeOf (p.Value) Is String Then
                        astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                       "] LIKE " & p.ParameterName)
                    Else
                        astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                       "] = " & p.ParameterName)
                    End If
                End If
            Next

#End Region

#Region " Write Sql Statement "

            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            If astrParams.Count > 0 Then
                ' With no parameters there is no WHERE and the whole table is returned.
                strSql &= " WHERE " & Join(astrParams.ToArray, " AND ")
            End If

#End Region

#Region " Execute Query "

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object and set the parameters
                Using cm As New SqlCommand(strSql, cn)
                    cm.Parameters.AddRange(aspParams)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Dim dti As New clsDtiJobCopyRegister
                        da.Fill(dti)
                        GetDataTableLike = dti
                    End Using
                End Using
                cn.Close()
            End Using

#End Region

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a iJobCopyRegisterDataTable object filled with the sorted results of
    ''' a SELECT database query
    ''' against the table "iJobCopyRegister" with a partial search of the record(s). 
    ''' If optional parameters are supplied,
    ''' the WHERE clause will include all the fields contained in the parameters.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters by which to search the table with the 
    ''' LIKE operator</param>
    ''' <param name="strOrderBy">A string representing field names by which to order the DataView. 
    ''' Cannot be Nullsort.
    ''' </param>
    ''' <returns>A filled iJobCopyRegisterDataTable object if successful; 
    ''' An empty iJobCopyRegisterDataTable if the query returns no rows.
    ''' </returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        Try

#Region " Convert Parameters To Statement "

            Dim astrParams As New List(Of String) ' An array of strings used to hold the WHERE clauses 
            For Each p As SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   p.ParameterName)
                Else
                    ' Same LIKE-or-equals rule as GetDataTableLike.
                    If TypeOf (p.Value) Is String Then
                        astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                       "] LIKE " & p.ParameterName)
                    Else
                        astrParams.Add("[" & GetParameterColumnName(p.ParameterName) & _
                                       "] = " & p.ParameterName)
                    End If
                End If
            Next

#End Region

#Region " Write Sql Statement "

            Dim strSql As String ' Holds the SQL SELECT query
            strSql = "SELECT [JobCopyRegisterID], " & _
                            "[JobCopyRegisterFrom], " & _
                            "[JobCopyRegisterTo], " & _
                            "[JobCopyRegisterDate] " & _
                     "FROM [iJobCopyRegister]"
            If astrParams.Count > 0 Then
                strSql &= " WHERE " & Join(astrParams.ToArray, " AND ")
            End If

            ' Filters and sort combine as in GetDataTableSort: LIKE or "=" terms first, then the
            ' checked ORDER BY list.
            strSql &= " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

#Region " Execute Query "

            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                ' Create the SqlCommand object and set the parameters
                Using cm As New SqlCommand(strSql, cn)
                    cm.Parameters.AddRange(aspParams)
                    ' Create the SqlDataAdapter instance
                    Using da As New SqlDataAdapter(cm)
                        ' Fill a new iJobCopyRegister datatable
                        Dim dti As New clsDtiJobCopyRegister
                        da.Fill(dti)
                        GetDataTableLikeSort = dti
                    End Using
                End Using
                cn.Close()
            End Using

#End Region

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: " & _
                                           "Error retrieving data from table ""iJobCopyRegister"": " & _
                                           Ex.Message, Ex)
        End Try
    End Function

#End Region
#Region " Column Name Helpers "

    ''' <summary>
    ''' Case-insensitive match against the fixed column list. Returns the list's own spelling, or
    ''' Nothing when there is no match. Column names in the generated SQL come only from this list,
    ''' never from caller text.
    ''' </summary>
    Private Shared Function FindColumnName(ByVal strName As String) As String
        Dim astrColumns() As String = {"JobCopyRegisterID", "JobCopyRegisterFrom", _
                                       "JobCopyRegisterTo", "JobCopyRegisterDate"}
        For Each strColumn As String In astrColumns
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then
                Return strColumn
            End If
        Next
        Return Nothing
    End Function

    Private Shared Function GetParameterColumnName(ByVal strParameterName As String) As String
        For Each c As Char In strParameterName
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c) Then
                Throw New ApplicationException("Invalid parameter name. Parameter: " & strParameterName)
            End If
        Next
        ' Trim strips every leading and trailing '@', not just one. A name that matches no column
        ' of this table throws here, so no query is built against a column this class does not
        ' list.
        Dim strColumn As String = FindColumnName(strParameterName.Trim(New Char() {"@"c}))
        If strColumn Is Nothing Then
            Throw New ApplicationException("Parameter name does not match a column of table ""iJobCopyRegister"". Parameter: " & _
                                           strParameterName)
        End If
        Return strColumn
    End Function

    ''' <summary>
    ''' Rebuilds the caller's sort text term by term from checked parts. Example:
    ''' "jobcopyregisterdate desc, [JobCopyRegisterFrom]" becomes "[JobCopyRegisterDate] DESC,
    ''' [JobCopyRegisterFrom]". A Nothing argument throws NullReferenceException, which the calling
    ''' method wraps.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        Dim astrTerms As New List(Of String)
        ' An empty string, or a stray or trailing comma, gives a term with no words and throws.
        ' The result is therefore never an empty ORDER BY list.
        For Each strTerm As String In strOrderBy.Split(","c)
            Dim astrWords() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                      StringSplitOptions.RemoveEmptyEntries)
            ' Each term is one column, optionally followed by ASC or DESC. A third word throws.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then
                Throw New ApplicationException("Invalid ORDER BY term: " & strTerm)
            End If
            Dim strName As String = astrWords(0)
            ' Square brackets around the name are removed, so "[JobCopyRegisterTo]" and
            ' "JobCopyRegisterTo" resolve the same. The brackets are added back around the
            ' canonical name below.
            If strName.StartsWith("[") AndAlso strName.EndsWith("]") AndAlso strName.Length > 1 Then
                strName = strName.Substring(1, strName.Length - 2)
            End If
            Dim strColumn As String = FindColumnName(strName)
            If strColumn Is Nothing Then
                Throw New ApplicationException("Invalid ORDER BY column: " & astrWords(0))
            End If
            Dim strClause As String = "[" & strColumn & "]"
            If astrWords.Length = 2 Then
                If String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                   String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction is written in upper case whatever case the caller used.
                    strClause &= " " & astrWords(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid ORDER BY direction: " & astrWords(1))
                End If
            End If
            astrTerms.Add(strClause)
        Next
        Return String.Join(", ", astrTerms.ToArray)
    End Function

#End Region
End Class
