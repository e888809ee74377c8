' Builds and runs SELECT queries against the iRecertificationLayoutQuality table, returning the
' first matching row or a filled typed table. Filters come either from a Guid key or from
' caller-supplied SqlParameters, whose names (minus the '@') double as column names in an
' AND-joined WHERE clause. The Like variants switch string-valued parameters to LIKE, and the Sort
' variants append caller text after ORDER BY. Each method opens its own connection, fills a
' clsDtiRecertificationLayoutQuality through a SqlDataAdapter and wraps any failure except a
' thread abort in an ApplicationException.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiRecertificationLayoutQuality

    ''' <summary>
    ''' Returns a matching data row from table "iRecertificationLayoutQuality".
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ParamArray ByVal aspParams() As SqlParameter _
        ) _
        As clsDriRecertificationLayoutQuality
        ' Stays Nothing when the query returns no rows, so callers must test the result for
        ' Nothing rather than expect an exception on a miss.
        Dim drRecertificationLayoutQuality As clsDriRecertificationLayoutQuality = Nothing

        ' The '@' check below runs inside this Try, so its ApplicationException reaches the caller
        ' wrapped by the general Catch, with the original as InnerException.
        Try
            'Prepare a list to store the SQL-syntax WHERE rules
            Dim lsWhereRules As New List(Of String)
            'Prepare the base SQL command with no WHERE clauses
            Dim strSQLCommand As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            ' Each parameter yields one equality rule named after itself; for example
            ' "@RecertificationLayoutQualityIsActive" gives
            ' "[RecertificationLayoutQualityIsActive] = @RecertificationLayoutQualityIsActive",
            ' and two parameters are joined with " AND ". With no parameters no WHERE is added and
            ' the whole table is queried.
            For Each sp As SqlParameter In aspParams
                ' The parameter name must start with '@' because the same name is used both as the
                ' SQL placeholder and, once stripped, as the column name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'Add the WHERE rule to the list
                lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] = " & sp.ParameterName)
            Next
            'If there are WHERE clauses to add...
            If lsWhereRules.Count > 0 Then
                'Append the WHERE clauses to the SQL command
                strSQLCommand &= " WHERE " & Join(lsWhereRules.ToArray, " AND ")
            End If

            ' A fresh connection is opened per call from the shared connection string, so no
            ' connection or transaction state carries between calls.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    ' The same SqlParameter objects passed in are added to this command, so each
                    ' placeholder written into the WHERE text above has a matching value.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        ' The typed table is disposed when this block ends; only the row reference
                        ' taken from it leaves the method.
                        Using dt As New clsDtiRecertificationLayoutQuality
                            ' There is no ORDER BY here, so when several rows match, the server
                            ' decides which one arrives first.
                            da.Fill(dt)

                            If dt.Rows.Count > 0 Then
                                ' Only the first row is kept; any further matches are discarded
                                ' without error.
                                drRecertificationLayoutQuality = dt.Rows(0)
                            End If
                        End Using
                    End Using

                End Using

                ' An exception thrown before this line skips it, but the enclosing Using still
                ' closes the connection when it disposes it.
                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped in an ApplicationException
            ' like other failures.
            Throw
        Catch ex As Exception
            ' Wraps every other failure, including SQL errors and the '@' validation, keeping the
            ' original exception as InnerException and its message in the new text.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try

        Return drRecertificationLayoutQuality
    End Function

    ''' <summary>
    ''' Returns a matching data row from table "iRecertificationLayoutQuality" using a WHERE clause with LIKE support.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
        ParamArray ByVal aspParams() As SqlParameter _
        ) _
        As clsDriRecertificationLayoutQuality
        ' Same flow as GetDataRow with parameters, except string values are matched with LIKE, so
        ' the caller supplies any wildcards inside the value itself.
        Dim drRecertificationLayoutQuality As clsDriRecertificationLayoutQuality = Nothing

        Try
            'Prepare a list to store the SQL-syntax WHERE rules
            Dim lsWhereRules As New List(Of String)
            'Prepare the base SQL command with no WHERE clauses
            Dim strSQLCommand As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            ' For example, "@RecertificationLayoutQuality" with value "High%" and
            ' "@RecertificationLayoutQualityIsActive" with True produce
            ' "[RecertificationLayoutQuality] LIKE @RecertificationLayoutQuality AND
            ' [RecertificationLayoutQualityIsActive] = @RecertificationLayoutQualityIsActive".
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'Add the WHERE rule to the list
                If TypeOf sp.Value Is String Then
                    'Use a LIKE in the WHERE clause for strings
                    lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] LIKE " & sp.ParameterName)
                Else
                    ' Any non-string value, including Nothing or DBNull, takes the equality
                    ' branch; a DBNull compared with '=' matches no rows under default null
                    ' handling.
                    lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] = " & sp.ParameterName)
                End If
            Next
            'If there are WHERE clauses to add...
            If lsWhereRules.Count > 0 Then
                'Append the WHERE clauses to the SQL command
                strSQLCommand &= " WHERE " & Join(lsWhereRules.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtiRecertificationLayoutQuality
                            da.Fill(dt)

                            If dt.Rows.Count > 0 Then
                                ' As in GetDataRow, only the first returned row is kept, and its
                                ' choice among several matches is unordered.
                                drRecertificationLayoutQuality = dt.Rows(0)
                            End If
                        End Using
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try

        Return drRecertificationLayoutQuality
    End Function

    ''' <summary>
    ''' Gets the matching data row from table "iRecertificationLayoutQuality" corresponding to the primary key.
    ''' </summary>
    ''' <param name="guidRecertificationLayoutQualityID">Key field.</param>
    Friend Shared Function GetDataRow( _
        ByVal guidRecertificationLayoutQualityID As Guid _
        ) _
        As clsDriRecertificationLayoutQuality
        ' Looks up by Guid key with a fixed query text, so no parameter-name validation or WHERE
        ' building is needed.
        Dim drRecertificationLayoutQuality As clsDriRecertificationLayoutQuality = Nothing

        Dim strSQLCommand As String
        Try
            strSQLCommand = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    ' AddWithValue infers the SQL type from the Guid value, matching it against
                    ' the key column as a uniqueidentifier.
                    cmd.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtiRecertificationLayoutQuality
                            da.Fill(dt)

                            If dt.Rows.Count > 0 Then
                                ' Nothing is returned when no row has this key.
                                drRecertificationLayoutQuality = dt.Rows(0)
                            End If
                        End Using
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try

        Return drRecertificationLayoutQuality
    End Function

    ''' <summary>
    ''' Returns the full contents of table "iRecertificationLayoutQuality".
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiRecertificationLayoutQuality

        Dim strSQLCommand As String
        Try
            ' Unlike the row methods, the table here is not disposed; it is handed to the caller,
            ' who owns it.
            strSQLCommand = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)

                    Using da As New SqlDataAdapter(cmd)
                        ' Fill appends rows to this new empty table, so an empty source table
                        ' yields a table with zero rows rather than Nothing.
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        da.Fill(dt)
                        ' The result is returned by assigning the function name; if Fill throws,
                        ' the Catch rethrows instead, so Nothing is never returned silently.
                        GetDataTable = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the full contents of table "iRecertificationLayoutQuality".
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String _
        ) _
        As clsDtiRecertificationLayoutQuality

        Dim strSQLCommand As String
        Try
            ' The sort text is appended as raw SQL, so it must be a valid ORDER BY list over these
            ' columns, for example "[RecertificationLayoutQualityOrder] ASC"; an empty string
            ' leaves a bare "ORDER BY" that fails and surfaces as a wrapped ApplicationException.
            strSQLCommand = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)

                    Using da As New SqlDataAdapter(cmd)
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        da.Fill(dt)
                        ' As with GetDataTable, the filled table is returned undisposed for the
                        ' caller to own.
                        GetDataTableSort = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns data rows from table "iRecertificationLayoutQuality".
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ParamArray ByVal aspParams() As SqlParameter _
        ) _
        As clsDtiRecertificationLayoutQuality

        Try
            'Prepare a list to store the SQL-syntax WHERE rules
            Dim lsWhereRules As New List(Of String)
            'Prepare the base SQL command with no WHERE clauses
            Dim strSQLCommand As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            ' Builds the same AND-joined equality filter as GetDataRow, but every matching row is
            ' kept instead of only the first.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'Add the WHERE rule to the list
                lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] = " & sp.ParameterName)
            Next
            'If there are WHERE clauses to add...
            If lsWhereRules.Count > 0 Then
                'Append the WHERE clauses to the SQL command
                strSQLCommand &= " WHERE " & Join(lsWhereRules.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    ' Placeholders written above are bound here from the same parameter objects.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        da.Fill(dt)
                        ' Zero parameters means no WHERE clause, so the full table is returned
                        ' just as with the parameterless overload.
                        GetDataTable = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns data rows from table "iRecertificationLayoutQuality".
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ParamArray ByVal aspParams() As SqlParameter _
        ) _
        As clsDtiRecertificationLayoutQuality

        Try
            'Prepare a list to store the SQL-syntax WHERE rules
            Dim lsWhereRules As New List(Of String)
            'Prepare the base SQL command with no WHERE clauses
            Dim strSQLCommand As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'Add the WHERE rule to the list
                lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] = " & sp.ParameterName)
            Next
            'If there are WHERE clauses to add...
            If lsWhereRules.Count > 0 Then
                'Append the WHERE clauses to the SQL command
                strSQLCommand &= " WHERE " & Join(lsWhereRules.ToArray, " AND ")
            End If
            ' ORDER BY must follow the WHERE clause in SQL, which is why it is appended only after
            ' the optional WHERE text has been added.
            strSQLCommand &= " ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        da.Fill(dt)
                        ' A call that passes only the sort string binds to the single-argument
                        ' GetDataTableSort, since VB prefers an overload that needs no ParamArray
                        ' expansion.
                        GetDataTableSort = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns data rows from table "iRecertificationLayoutQuality" using a WHERE clause with LIKE support.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
        ParamArray ByVal aspParams() As SqlParameter _
        ) _
        As clsDtiRecertificationLayoutQuality

        Try
            'Prepare a list to store the SQL-syntax WHERE rules
            Dim lsWhereRules As New List(Of String)
            'Prepare the base SQL command with no WHERE clauses
            Dim strSQLCommand As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            ' String values become LIKE rules and everything else an equality rule, matching
            ' GetDataRowLike, but all matching rows are returned.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'Add the WHERE rule to the list
                If TypeOf sp.Value Is String Then
                    'Use a LIKE in the WHERE clause for strings
                    lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] LIKE " & sp.ParameterName)
                Else
                    ' Non-string values, such as Guid, Boolean or numeric ones, are compared
                    ' exactly.
                    lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] = " & sp.ParameterName)
                End If
            Next
            'If there are WHERE clauses to add...
            If lsWhereRules.Count > 0 Then
                'Append the WHERE clauses to the SQL command
                strSQLCommand &= " WHERE " & Join(lsWhereRules.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        da.Fill(dt)
                        ' The table is returned undisposed; the caller is responsible for it.
                        GetDataTableLike = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns data rows from table "iRecertificationLayoutQuality" using a WHERE clause with LIKE support.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ParamArray ByVal aspParams() As SqlParameter _
        ) _
        As clsDtiRecertificationLayoutQuality

        Try
            'Prepare a list to store the SQL-syntax WHERE rules
            Dim lsWhereRules As New List(Of String)
            'Prepare the base SQL command with no WHERE clauses
            Dim strSQLCommand As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'Add the WHERE rule to the list
                If TypeOf sp.Value Is String Then
                    'Use a LIKE in the WHERE clause for strings
                    lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] LIKE " & sp.ParameterName)
                Else
                    ' Non-string values stay exact matches while strings use LIKE, so mixed
                    ' filters combine both kinds in one AND list.
                    lsWhereRules.Add("[" & sp.ParameterName.Trim(Chr(64)) & "] = " & sp.ParameterName)
                End If
            Next
            'If there are WHERE clauses to add...
            If lsWhereRules.Count > 0 Then
                'Append the WHERE clauses to the SQL command
                strSQLCommand &= " WHERE " & Join(lsWhereRules.ToArray, " AND ")
            End If
            ' Sorting text is attached after the WHERE clause; an empty strOrderBy leaves an
            ' incomplete statement that fails at execution and is wrapped by the Catch below.
            strSQLCommand &= " ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        da.Fill(dt)
                        ' Rows come back in the order given by strOrderBy within the LIKE and
                        ' equality filters built above.
                        GetDataTableLikeSort = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets data rows from table "iRecertificationLayoutQuality" corresponding to the primary key.
    ''' </summary>
    ''' <param name="guidRecertificationLayoutQualityID">Key field.</param>
    Friend Shared Function GetDataTable( _
        ByVal guidRecertificationLayoutQualityID As Guid _
        ) _
        As clsDtiRecertificationLayoutQuality

        Dim strSQLCommand As String
        Try
            ' Same fixed key query as the Guid GetDataRow, but the result is a table, which has
            ' zero rows when the key does not exist.
            strSQLCommand = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    ' The placeholder name here must match the one written into the query text
                    ' exactly, including the '@'.
                    cmd.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

                    Using da As New SqlDataAdapter(cmd)
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        ' The table is not disposed here, so ownership passes to the caller.
                        da.Fill(dt)
                        GetDataTable = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets data rows from table "iRecertificationLayoutQuality" corresponding to the primary key.
    ''' </summary>
    ''' <param name="guidRecertificationLayoutQualityID">Key field.</param>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal guidRecertificationLayoutQualityID As Guid _
        ) _
        As clsDtiRecertificationLayoutQuality

        Dim strSQLCommand As String
        Try
            ' The raw sort text follows the key filter; it still must be valid ORDER BY syntax
            ' even though the key filter leaves little to order.
            strSQLCommand = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()

                Using cmd As New SqlCommand(strSQLCommand, cnn)
                    ' Binds the Guid the same way as the other key lookups, inferring the
                    ' uniqueidentifier type.
                    cmd.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

                    Using da As New SqlDataAdapter(cmd)
                        Dim dt As New clsDtiRecertificationLayoutQuality
                        da.Fill(dt)
                        ' Returns the filled table, or an exception wrapped by the Catch, never
                        ' Nothing.
                        GetDataTableSort = dt
                    End Using

                End Using

                cnn.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " & ex.Message, ex)
        End Try
    End Function

End Class
