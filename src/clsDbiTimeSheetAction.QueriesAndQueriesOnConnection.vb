' Builds and runs SELECT queries against the iTimeSheetAction table, returning its three columns
' either as a filled clsDsiTimeSheetAction DataSet or as a single typed row. Each DataSet method
' builds the SQL text in three parts: a fixed column list, an optional WHERE clause built from
' SqlParameter names, and an optional ORDER BY that must pass ValidateOrderBy. It then opens its
' own connection from ApplicationVariables.gConnectionString, fills a new result under the table
' name "iTimeSheetAction" and disposes everything. The two GetDataRow methods instead run on a
' connection the caller supplies and hand back only the first row. Every failure other than
' ThreadAbortException is rethrown as an ApplicationException that keeps the original as
' InnerException.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports Cyrofen.Utilities

#End Region

#Region " clsDbiTimeSheetAction "

Partial Friend NotInheritable Class clsDbiTimeSheetAction

#Region " Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the DataSet.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTimeSheetAction

        ' Returns every row of the table, sorted by strOrderBy. Return is reached only when no
        ' exception occurred, so callers get a filled object, possibly with zero rows, and never
        ' Nothing.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            ' ValidateOrderBy runs inside the Try, so an invalid sort order surfaces as an
            ' ApplicationException wrapping its ArgumentException, and no connection is opened.
            ' Example: "TimeSheetActionCode DESC" gives "... FROM [iTimeSheetAction] ORDER BY
            ' TimeSheetActionCode DESC".
            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction] " & _
                "ORDER BY " & ValidateOrderBy(strOrderBy)

            ' Each call opens and disposes its own connection; nothing is shared between calls
            ' except the connection string.
            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        ' The table inside the DataSet is named "iTimeSheetAction" here, so code
                        ' that reads the result by table name must use this exact string.
                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            ' ThreadAbortException is rethrown untouched so it is not buried inside the general
            ' handler's ApplicationException; this catch must stay before the Exception catch,
            ' because catch clauses are tested in order.
            Throw

        Catch ex As Exception

            ' The message joins a fixed prefix with the inner message, and ex is passed as
            ' InnerException, so the original SqlException or validation error and its stack trace
            ' stay available.
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="aspParams">The parameters by which to filter the DataSet.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        ' Filters with one equality test per parameter, all joined with AND; passing no parameters
        ' returns the whole table, unsorted.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            ' Each parameter name serves as both column and placeholder: "@TimeSheetActionCode"
            ' produces "[TimeSheetActionCode] = @TimeSheetActionCode". Names are not checked
            ' against the three columns here; an unknown name reaches the server, fails there, and
            ' is wrapped by the catch below.
            For Each scParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without the leading "@" would leave a bare column as the placeholder, so
                ' it is rejected before any SQL runs; the throw is inside the Try and therefore
                ' arrives wrapped in an ApplicationException.
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    ' Trim removes "@" from both ends of the name, leaving only the bracketed
                    ' column. A DBNull value compared with "=" matches no row under SQL's default
                    ' NULL comparison rules.
                    arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            If arlWhere.Count > 0 Then
                ' Example with @TimeSheetActionCode and @TimeSheetActionID: "... FROM
                ' [iTimeSheetAction] WHERE [TimeSheetActionCode] = @TimeSheetActionCode AND
                ' [TimeSheetActionID] = @TimeSheetActionID". With no parameters the WHERE clause
                ' is omitted entirely.
                strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            End If

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    ' The same parameter objects are bound to the command, so their values travel
                    ' separately from the SQL text. Their names match the placeholders written
                    ' above because the loop built the placeholders from those same names.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        ' A filter that matches nothing still produces an empty table rather than
                        ' an exception.
                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the DataSet.</param>
    ''' <param name="aspParams">The parameters by which to filter the DataSet.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        ' Combines the filter of GetDataSet(ParamArray) with the sort of GetDataSetSort(String).
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            For Each scParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            If arlWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            End If

            ' Appended last so the clauses come in the order SQL requires: SELECT, FROM, WHERE,
            ' ORDER BY. Example: "... WHERE [TimeSheetActionCode] = @TimeSheetActionCode ORDER BY
            ' TimeSheetActionDescription".
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="aspParams">The parameters to utalise LIKE clause in query</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Overloads Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        ' Works like GetDataSet(ParamArray), except that string-valued parameters match with LIKE,
        ' so wildcards in the value decide the match; the caller has to supply them.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            For Each scParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    ' The test is on the runtime type of Value: a String selects LIKE, while a
                    ' Guid, a number, Nothing or DBNull falls through to "=".
                    If TypeOf scParam.Value Is String Then
                        ' Example: @TimeSheetActionCode with value "AB%" matches every code
                        ' starting with AB. A value containing no "%" or "_" makes LIKE act as an
                        ' exact match.
                        arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                    Else
                        arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                    End If
                End If
            Next

            If arlWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            End If

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the DataSet.</param>
    ''' <param name="aspParams">The parameters to utalise LIKE clause in query</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Overloads Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        ' Uses the same LIKE/equality filter as GetDataSetLike, followed by the validated ORDER
        ' BY.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            For Each scParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    If TypeOf scParam.Value Is String Then
                        arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                    Else
                        arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                    End If
                End If
            Next

            If arlWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            End If

            ' The sort is appended after the WHERE clause. An invalid sort order stops the call
            ' before the connection is opened.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="guidTimeSheetActionID">The TimeSheetActionID primary key.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal guidTimeSheetActionID As Guid) As clsDsiTimeSheetAction

        ' Looks rows up by TimeSheetActionID using fixed SQL text, so no parameter names need
        ' checking and there is no ORDER BY. When nothing matches, the result is an empty table
        ' rather than Nothing.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction] " & _
                "WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    ' AddWithValue infers the SQL type from the Guid argument, so the value is
                    ' sent as uniqueidentifier.
                    scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the DataSet.</param>
    ''' <param name="guidTimeSheetActionID">The TimeSheetActionID primary key.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidTimeSheetActionID As Guid) As clsDsiTimeSheetAction

        ' Performs the same lookup as GetDataSet(Guid), with a validated ORDER BY appended after
        ' the WHERE clause.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction] " & _
                "WHERE [TimeSheetActionID] = @TimeSheetActionID " & _
                "ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="guidTimeSheetActionID">The TimeSheetActionID primary key.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Overloads Function GetRecord(ByVal guidTimeSheetActionID As Guid) As clsDsiTimeSheetAction

        ' Runs the same query as GetDataSet(Guid) and returns the same kind of object; only the
        ' method name in the wrapped error message differs.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction] " & _
                "WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetRecord: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="aspParams">The parameters by which to filter the DataSet.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Overloads Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        ' Uses the same equality filter as GetDataSet(ParamArray) and returns the same DataSet;
        ' with no parameters it returns the whole table, not a single record.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            ' Applies the same "@column" naming rule as GetDataSet(ParamArray), and a missing "@"
            ' is rejected in the same way.
            For Each scParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            If arlWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            End If

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetRecord: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine retrieves a DataSet from the database table iTimeSheetAction.
    ''' </summary>
    ''' <param name="aspParams">The parameters to utalise LIKE clause in query</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Overloads Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        ' Uses the same LIKE/equality filter as GetDataSetLike, so the result can hold many rows
        ' when wildcards are used.
        Dim result As clsDsiTimeSheetAction = Nothing

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            For Each scParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    ' As in GetDataSetLike, only a String Value selects LIKE; every other value
                    ' uses "=".
                    If TypeOf scParam.Value Is String Then
                        arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                    Else
                        arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                    End If
                End If
            Next

            If arlWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            End If

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                        result = New clsDsiTimeSheetAction

                        sdaAdapter.Fill(result, "iTimeSheetAction")

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetRecord: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return result

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine gets a data row based upon arguments passed in.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDbiTimeSheetAction.clsDriTimeSheetAction

        ' Runs on the caller's connection and neither opens nor closes it. SqlDataAdapter.Fill
        ' opens a closed connection itself and closes it again afterwards, while an already open
        ' one is left open. Without a filter this reads the whole table just to return one row.
        Dim drResult As clsDriTimeSheetAction = Nothing

        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            ' Only the command and adapter are disposed here; the connection is not placed in a
            ' Using because the caller owns it and may keep using it after this call.
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Using dtbTarget As New clsDbiTimeSheetAction.clsDtiTimeSheetAction

                        ' The CType below depends on this table producing clsDriTimeSheetAction
                        ' rows when filled.
                        sdaAdapter.Fill(dtbTarget)

                        ' Only the first row is kept. The query has no ORDER BY, so the server
                        ' decides which row comes first when several exist. Zero rows leave
                        ' drResult as Nothing, and the caller must check for that.
                        If dtbTarget.Rows.Count > 0 Then drResult = CType(dtbTarget.Rows(0), clsDbiTimeSheetAction.clsDriTimeSheetAction)

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return drResult

    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine gets a data row based upon arguments passed in.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection.</param>
    ''' <param name="aspParams">The parameters to filter the DataRow.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbiTimeSheetAction.clsDriTimeSheetAction

        ' Filtered version of GetDataRow(SqlConnection) that applies the same "@column" equality
        ' rules as GetDataSet(ParamArray); the connection remains the caller's.
        Dim drResult As clsDriTimeSheetAction = Nothing

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[TimeSheetActionID], " & _
                    "[TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] " & _
                "FROM [iTimeSheetAction]"

            ' A parameter name without "@" throws inside the Try, so it reaches the caller as an
            ' ApplicationException from GetDataRow.
            For Each scParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    arlWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            If arlWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            End If

            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                ' The filter values are bound here, on the caller's connection, using the same
                ' names the loop turned into placeholders.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Using dtbTarget As New clsDbiTimeSheetAction.clsDtiTimeSheetAction

                        sdaAdapter.Fill(dtbTarget)

                        ' The same first-row rule applies: at most one row is returned even when
                        ' several match the filter.
                        If dtbTarget.Rows.Count > 0 Then drResult = CType(dtbTarget.Rows(0), clsDbiTimeSheetAction.clsDriTimeSheetAction)

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        Return drResult

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine checks that a sort order only names columns of iTimeSheetAction,
    ''' each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order to check.</param>
    ''' -----------------------------------------------------------------------------
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' Defines one column term: an optional "[", one of the three column names, an optional
        ' "]", an optional ASC or DESC preceded by at least one whitespace character, and optional
        ' trailing whitespace. "TimeSheetActionCode DESC" matches; "TimeSheetActionCodeDESC" does
        ' not, because \s+ requires a space.
        Dim strColumn As String = "\[?(TimeSheetActionID|TimeSheetActionCode|TimeSheetActionDescription)\]?(\s+(ASC|DESC))?\s*"
        ' The ^ and $ anchors make the whole string consist of one term followed by zero or more
        ' comma-separated terms. " [TimeSheetActionID] ASC, TimeSheetActionDescription " passes.
        ' An empty string fails because at least one column is required, and "TimeSheetActionCode
        ' DESC, Other" fails at "Other".
        Dim strPattern As String = "^\s*" & strColumn & "(,\s*" & strColumn & ")*$"

        ' OrElse short-circuits, so IsMatch is never called with Nothing. IgnoreCase also lets
        ' "timesheetactioncode desc" through.
        If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, strPattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        End If

        ' The input is returned unchanged rather than normalised, so its spacing and case reach
        ' the SQL exactly as typed. Each call in these methods places the result directly after
        ' "ORDER BY ".
        Return strOrderBy

    End Function

#End Region

End Class

#End Region
