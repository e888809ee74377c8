' Reads rows of the xErrorLogging table through a caller-supplied SqlConnection and returns them
' as a clsDtxErrorLogging table or a clsDsxErrorLogging set. Every function selects the same four
' columns, LogId, LogDescription, LogDate and UserID, so all overloads fill the same shape. The
' ParamArray overloads turn each SqlParameter's name into a column filter joined with AND; the
' Like variants switch string-valued filters to LIKE; the Sort variants append the output of
' CheckOrderBy after ORDER BY. The LogId overloads use one fixed filter on LogId.
' ThreadAbortException passes through unchanged, and every other failure is rethrown as an
' ApplicationException that keeps the original as its inner exception.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxErrorLogging



#Region "SELECT"

#Region "GetDataTable"

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDtxErrorLogging
        Try
            Dim strSqlText As String = ""
            ' Collects one "[Column] = @Name" fragment per parameter, in argument order, for
            ' joining with AND.
            Dim lstWhere As New List(Of String)

            ' Uses the same column list as every other query in this class, so a column added here
            ' must be added to each copy.
            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            ' An explicit Nothing passed instead of the ParamArray raises NullReferenceException
            ' here. That exception is wrapped by the general Catch like any other.
            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    ' Thrown inside the Try, so the caller sees it wrapped, for example
                    ' "clsDbxErrorLogging.GetDataTable: Error retrieving data from table
                    ' "xErrorLogging": Parameter name missing leading '@'. Parameter: UserID".
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@UserID" yields "[UserID] =
                ' @UserID". The column name is not checked here, so an unknown column surfaces
                ' only when SQL Server rejects the query.
                lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
            Next

            ' Two parameters, @UserID and @LogId, give " WHERE [UserID] = @UserID AND [LogId] =
            ' @LogId". With zero parameters, no WHERE is added.
            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            ' The Using blocks dispose the command and adapter but leave the caller's connection
            ' object alive.
            Using command As New SqlCommand(strSqlText, scConnection)
                ' A SqlParameter can belong to only one SqlParameterCollection, and disposing the
                ' command does not detach it. Callers should pass new parameter objects on each
                ' call instead of reusing ones from an earlier call.
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataTable = New clsDtxErrorLogging
                    ' Fill opens the connection if it is closed and closes it again afterwards. An
                    ' already open connection is left open, so the caller controls connection
                    ' lifetime.
                    dataadapter.Fill(GetDataTable)
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort is not disguised as a data error.
            Throw
        Catch e As Exception
            ' The original exception is kept as InnerException, and its message is appended to the
            ' method prefix.
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' Same filtering as the ParamArray GetDataTable, with an ORDER BY built from strOrderBy
    ''' through CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDtxErrorLogging
        Try
            Dim strSqlText As String = ""
            Dim lstWhere As New List(Of String)

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
            Next

            ' The WHERE must be added before the ORDER BY, because SQL requires that clause order.
            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' The string returned by CheckOrderBy is appended verbatim after ORDER BY. An empty or
            ' invalid result therefore produces SQL that the server rejects, and that error is
            ' wrapped below.
            strSqlText = strSqlText & " ORDER BY " & CheckOrderBy(strOrderBy)
            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataTableSort = New clsDtxErrorLogging
                    dataadapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            ' The message prefix names GetDataTable, as in the unsorted overload, so the prefix
            ' alone does not tell the two apart.
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' Like the ParamArray GetDataTable, except that filters with a String value use LIKE, so
    ''' wildcards must already be in the value.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDtxErrorLogging
        Try
            Dim strSqlText As String = ""
            Dim lstWhere As New List(Of String)

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' Only the runtime type of Value decides the operator. Nothing, DBNull and
                ' non-string values such as Int64 fall through to an equality test.
                If TypeOf par.Value Is String Then
                    ' A value of "%timeout%" on "@LogDescription" gives "[LogDescription] LIKE
                    ' @LogDescription" and matches any description containing "timeout". A string
                    ' without wildcards behaves like equality under LIKE.
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & par.ParameterName)
                Else
                    ' Non-string values keep exact matching, for example "[LogId] = @LogId".
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataTableLike = New clsDtxErrorLogging
                    dataadapter.Fill(GetDataTableLike)
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE rules of GetDataTableLike with the ORDER BY suffix of GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDtxErrorLogging
        Try
            Dim strSqlText As String = ""
            Dim lstWhere As New List(Of String)

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                If TypeOf par.Value Is String Then
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & par.ParameterName)
                Else
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' Appended after the optional WHERE, so ordering applies to the filtered rows.
            strSqlText = strSqlText & " ORDER BY " & CheckOrderBy(strOrderBy)
            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataTableLikeSort = New clsDtxErrorLogging
                    dataadapter.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the row with the given LogId. Zero or one row is expected if LogId is unique, but
    ''' the code fills whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal lngLogId As Int64 _
                                      ) As clsDtxErrorLogging
        Try
            Dim strSqlText As String
            ' The filter is fixed text with a named parameter, so no parameter-name validation is
            ' needed in this overload.
            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging] " & _
                         "WHERE " & _
                            "[LogId] = @LogId"
            Using command As New SqlCommand(strSqlText, scConnection)
                ' AddWithValue infers the SQL type from the Int64 argument, so @LogId is sent as
                ' bigint. This parameter object is created per call, so the one-collection rule
                ' never bites here.
                command.Parameters.AddWithValue("@LogId", lngLogId)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataTable = New clsDtxErrorLogging
                    dataadapter.Fill(GetDataTable)
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' Single-LogId lookup with an ORDER BY suffix from CheckOrderBy. The ordering matters only if
    ''' more than one row shares the LogId.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlConnection, _
                                        ByVal lngLogId As Int64 _
                                      ) As clsDtxErrorLogging
        Try
            Dim strSqlText As String
            ' The trailing space after "@LogId" separates the parameter from ORDER BY in the
            ' concatenated text.
            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging] " & _
                         "WHERE " & _
                            "[LogId] = @LogId " & _
                         "ORDER BY " & CheckOrderBy(strOrderBy)
            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddWithValue("@LogId", lngLogId)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataTableSort = New clsDtxErrorLogging
                    dataadapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

#End Region

#Region "GetDataSet"

    ''' <summary>
    ''' Returns every row of xErrorLogging in a new clsDsxErrorLogging, with no filter and no
    ''' parameters.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxErrorLogging
        Try
            Dim strSqlText As String

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            Using command As New SqlCommand(strSqlText, scConnection)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSet = New clsDsxErrorLogging
                    ' The table name argument makes Fill load the rows into the set's table named
                    ' "xErrorLogging" instead of a default name such as "Table".
                    dataadapter.Fill(GetDataSet, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered read of the whole table, ordered by the CheckOrderBy result.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsxErrorLogging
        Try
            Dim strSqlText As String

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]" & _
                         " ORDER BY " & CheckOrderBy(strOrderBy)

            Using command As New SqlCommand(strSqlText, scConnection)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSetSort = New clsDsxErrorLogging
                    dataadapter.Fill(GetDataSetSort, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of the ParamArray GetDataTable, with the same '@' check, the same
    ''' column-from-name equality filters and the same empty-list behaviour.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDsxErrorLogging
        Try
            Dim strSqlText As String = ""
            Dim lstWhere As New List(Of String)

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            Using command As New SqlCommand(strSqlText, scConnection)
                ' As in the table overloads, the caller's SqlParameter objects become owned by
                ' this command's collection.
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSet = New clsDsxErrorLogging
                    dataadapter.Fill(GetDataSet, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of the ParamArray GetDataTableSort: equality filters first, then ORDER
    ''' BY from CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDsxErrorLogging
        Try
            Dim strSqlText As String = ""
            Dim lstWhere As New List(Of String)

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            strSqlText = strSqlText & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSetSort = New clsDsxErrorLogging
                    dataadapter.Fill(GetDataSetSort, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            ' Wrapping uses the GetDataSet prefix for every DataSet overload, sorted or not.
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLike. String values become LIKE tests and all other
    ''' values become equality tests.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDsxErrorLogging
        Try
            Dim strSqlText As String = ""
            Dim lstWhere As New List(Of String)

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' A parameter with a DbType of String but a Value of DBNull still takes the
                ' equality branch, because only Value's runtime type is checked.
                If TypeOf par.Value Is String Then
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & par.ParameterName)
                Else
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSetLike = New clsDsxErrorLogging
                    dataadapter.Fill(GetDataSetLike, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLikeSort: mixed LIKE and equality filters, then the
    ''' CheckOrderBy suffix.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDsxErrorLogging
        Try
            Dim strSqlText As String = ""
            Dim lstWhere As New List(Of String)

            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging]"

            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                If TypeOf par.Value Is String Then
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & par.ParameterName)
                Else
                    lstWhere.Add("[" & par.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & par.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSqlText = strSqlText & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' The ORDER BY is added even when no WHERE was built, so a call with no parameters
            ' returns the whole table sorted.
            strSqlText = strSqlText & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddRange(aspParams)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSetLikeSort = New clsDsxErrorLogging
                    dataadapter.Fill(GetDataSetLikeSort, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of the LogId GetDataTable overload. The rows land in the "xErrorLogging"
    ''' table of the new set.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                                  ByVal lngLogId As Int64 _
                                       ) As clsDsxErrorLogging
        Try
            Dim strSqlText As String
            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging] " & _
                         "WHERE " & _
                            "[LogId] = @LogId"
            Using command As New SqlCommand(strSqlText, scConnection)
                ' The name "@LogId" must match the placeholder in the SQL text exactly, or the
                ' server reports an undeclared variable.
                command.Parameters.AddWithValue("@LogId", lngLogId)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSet = New clsDsxErrorLogging
                    dataadapter.Fill(GetDataSet, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of the LogId GetDataTableSort overload, with the same fixed LogId filter
    ''' and the same ORDER BY suffix.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                    ByVal scConnection As SqlConnection, _
                                    ByVal lngLogId As Int64 _
                                    ) As clsDsxErrorLogging
        Try
            Dim strSqlText As String
            strSqlText = "SELECT " & _
                            "[LogId], " & _
                            "[LogDescription], " & _
                            "[LogDate], " & _
                            "[UserID] " & _
                         "FROM [xErrorLogging] " & _
                         "WHERE " & _
                            "[LogId] = @LogId" & _
                         " ORDER BY " & CheckOrderBy(strOrderBy)
            Using command As New SqlCommand(strSqlText, scConnection)
                command.Parameters.AddWithValue("@LogId", lngLogId)
                Using dataadapter As New SqlDataAdapter(command)
                    GetDataSetSort = New clsDsxErrorLogging
                    ' If the query fails, no set is returned, because control leaves through the
                    ' Catch blocks below.
                    dataadapter.Fill(GetDataSetSort, "xErrorLogging")
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & e.Message, e)
        End Try
    End Function

#End Region

#End Region

End Class
