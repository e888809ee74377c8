#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region

#Region " Imports Statements "
Imports System.Data.SqlClient
#End Region

Partial Friend NotInheritable Class clsDbiTaskStatus

#Region " Public Methods "

#Region " Get Dataset "

    ''' <summary>
    ''' Returns every row matching all filters, using LIKE for String values and "=" otherwise. The
    ''' parameters are added to this call's command, and an ADO.NET parameter can belong to only one
    ''' collection, so pass new SqlParameter instances on each call. Fill opens scConnection if it
    ''' is closed and closes it again afterwards.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus
        Try
            ' Declare Local Variables
            Dim strSQL As String ' Stores the SQL Statement
            Dim colWhereClause As New List(Of String) ' Stores a collection of Where Clauses for each paramter passed in

            ' Start off with our SELECT Statement
            strSQL = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] " & _
                "FROM [iTaskStatus]"

            ' Loop through each parameter passed in
            For Each pmParam As SqlParameter In aspParams
                ' Make sure the parameter starts with @
                If Not pmParam.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try, so the caller receives it wrapped in a second
                    ' ApplicationException by the generic Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If

                ' Use "LIKE" instead of "=" if we pass in a string as the "=" operator will never find a matching string
                If TypeOf pmParam.Value Is String Then
                    ' The column is the parameter name with '@' trimmed from both ends, so
                    ' parameter names must equal column names. For example,
                    ' "@TaskStatusDescription" gives "[TaskStatusDescription] LIKE
                    ' @TaskStatusDescription". Wildcards such as % must already be in the value;
                    ' none are added here.
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    ' Any value that is not a String, including DBNull, is compared with "=".
                    ' Under SQL Server's default ANSI_NULLS setting, "= NULL" matches no row.
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next

            ' Now add the WHERE clause collection to the strSQL String
            If colWhereClause.Count > 0 Then
                ' Filters are joined with AND, so a row must satisfy every parameter. With no
                ' parameters there is no WHERE clause and all rows are returned.
                strSQL = strSQL & " WHERE " & Join(colWhereClause.ToArray, " AND ")
            End If

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSQL, scConnection)
                ' Add our parameters
                cmdDatabase.Parameters.AddRange(aspParams)

                ' Initialize the SqlDataAdapter
                Using sdaDatabaseAdapater As New SqlDataAdapter(cmdDatabase)
                    ' Create a new datasest
                    GetDataSetLike = New clsDsiTaskStatus

                    ' Fill it
                    sdaDatabaseAdapater.Fill(GetDataSetLike, "iTaskStatus")
                End Using
            End Using
        Catch tex As Threading.ThreadAbortException
            ' ThreadAbortException is caught ahead of the general handler so it propagates with
            ' its own type instead of being wrapped. Catch clauses are tried in order, so this one
            ' must stay first.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped here, and the original exception is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiTaskStatus.GetDataSet: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same filtering as GetDataSetLike, plus a sort. ORDER BY is appended after the WHERE clause,
    ''' as SQL requires. strOrderBy is checked by BuildOrderBy before the command is created, so a
    ''' bad sort never reaches the server.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus
        Try
            ' Declare Local Variables
            Dim strSQL As String ' Stores the SQL Statement
            Dim colWhereClause As New List(Of String) ' Stores a collection of Where Clauses for each paramter passed in

            ' Start off with our SELECT Statement
            strSQL = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] " & _
                "FROM [iTaskStatus]"

            ' Loop through each parameter passed in
            For Each pmParam As SqlParameter In aspParams
                ' Make sure the parameter starts with @
                If Not pmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If

                ' Use "LIKE" instead of "=" if we pass in a string as the "=" operator will never find a matching string
                If TypeOf pmParam.Value Is String Then
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next

            ' Now add the WHERE clause collection to the strSQL String
            If colWhereClause.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(colWhereClause.ToArray, " AND ")
            End If

            ' Add the Order by
            strSQL = strSQL & " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSQL, scConnection)
                ' Add our parameters
                cmdDatabase.Parameters.AddRange(aspParams)

                ' Initialize the SqlDataAdapter
                Using sdaDatabaseAdapater As New SqlDataAdapter(cmdDatabase)
                    ' Create a new datasest
                    GetDataSetLikeSort = New clsDsiTaskStatus

                    ' Fill it
                    sdaDatabaseAdapater.Fill(GetDataSetLikeSort, "iTaskStatus")
                End Using
            End Using
        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataSet: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The command is given no transaction. ADO.NET refuses to run it on a connection that has a
    ''' pending local transaction, so in that case use the overloads that take stTransaction.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    ByVal guidiTaskStatusID As Guid) As clsDsiTaskStatus

        Try
            ' Perform the Select statement
            Dim strSql As String = "SELECT [iTaskStatusID], [TaskStatusOrder], " & _
                "[TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSql, scConnection)
                ' Add our Parameters
                cmdDatabase.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)

                ' Initialize the SqlDataAdapater
                Using sdaDatabaseAdapter As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDsiTaskStatus
                    GetDataSet = New clsDsiTaskStatus

                    ' Fill the typed dataset named "dsiTaskStatus" with the results of the sdaDatabaseAdapter.Fill
                    sdaDatabaseAdapter.Fill(GetDataSet, "iTaskStatus")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataSet: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The ORDER BY is built before the command exists, so an invalid strOrderBy throws without
    ''' touching the database.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
    ByVal guidiTaskStatusID As Guid) As clsDsiTaskStatus

        Try
            ' Perform the Select statement
            Dim strSql As String = "SELECT [iTaskStatusID], [TaskStatusOrder], " & _
                "[TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID " & _
                "ORDER BY " & BuildOrderBy(strOrderBy)

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSql, scConnection)
                ' Add our Parameters
                cmdDatabase.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)

                ' Initialize the SqlDataAdapater
                Using sdaDatabaseAdapter As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDsiTaskStatus
                    GetDataSetSort = New clsDsiTaskStatus

                    ' Fill the typed dataset named "dsiTaskStatus" with the results of the sdaDatabaseAdapter.Fill
                    sdaDatabaseAdapter.Fill(GetDataSetSort, "iTaskStatus")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataSet: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get Record "

    ''' <summary>
    ''' Runs the same query as GetDataSet by ID and returns the same typed dataset, which is empty
    ''' when the ID is not found.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
    ByVal guidiTaskStatusID As Guid) As clsDsiTaskStatus

        Try
            ' Perform the Select statement
            Dim strSql As String = "SELECT [iTaskStatusID], [TaskStatusOrder], " & _
                "[TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSql, scConnection)
                ' Add our Parameters
                cmdDatabase.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)

                ' Initialize the SqlDataAdapater
                Using sdaDatabaseAdapter As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDsiTaskStatus
                    GetRecord = New clsDsiTaskStatus

                    ' Fill the typed dataset named "dsiTaskStatus" with the results of the sdaDatabaseAdapter.Fill
                    sdaDatabaseAdapter.Fill(GetRecord, "iTaskStatus")
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetRecord: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Always uses "=", even for String values, unlike GetRecordLike. A String filter therefore
    ''' needs an exact match and ignores wildcards.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus
        Try
            ' Declare Local Variables
            Dim strSQL As String ' Stores the SQL Statement
            Dim colWhereClause As New List(Of String) ' Stores a collection of Where Clauses for each paramter passed in

            ' Start off with our SELECT Statement
            strSQL = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] " & _
                    "FROM [iTaskStatus]"

            ' Loop through each parameter passed in
            For Each pmParam As SqlParameter In aspParams
                ' Make sure the parameter starts with @
                If Not pmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
            Next

            ' Now add the WHERE clause collection to the strSQL String
            If colWhereClause.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(colWhereClause.ToArray, " AND ")
            End If

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSQL, scConnection)
                ' Add our parameters
                cmdDatabase.Parameters.AddRange(aspParams)

                ' Initialize the SqlDataAdapter
                Using sdaDatabaseAdapater As New SqlDataAdapter(cmdDatabase)
                    ' Create a new datasest
                    GetRecord = New clsDsiTaskStatus

                    ' Fill it
                    sdaDatabaseAdapater.Fill(GetRecord, "iTaskStatus")
                End Using
            End Using
        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetRecord: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same filters as GetDataSetLike. All matching rows are returned, not just one.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus
        Try
            ' Declare Local Variables
            Dim strSQL As String ' Stores the SQL Statement
            Dim colWhereClause As New List(Of String) ' Stores a collection of Where Clauses for each paramter passed in

            ' Start off with our SELECT Statement
            strSQL = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] " & _
                "FROM [iTaskStatus]"

            ' Loop through each parameter passed in
            For Each pmParam As SqlParameter In aspParams
                ' Make sure the parameter starts with @
                If Not pmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If

                ' Use "LIKE" instead of "=" if we pass in a string as the "=" operator will never find a matching string
                If TypeOf pmParam.Value Is String Then
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next

            ' Now add the WHERE clause collection to the strSQL String
            If colWhereClause.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(colWhereClause.ToArray, " AND ")
            End If

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSQL, scConnection)
                ' Add our parameters
                cmdDatabase.Parameters.AddRange(aspParams)

                ' Initialize the SqlDataAdapter
                Using sdaDatabaseAdapater As New SqlDataAdapter(cmdDatabase)
                    ' Create a new datasest
                    GetRecordLike = New clsDsiTaskStatus

                    ' Fill it
                    sdaDatabaseAdapater.Fill(GetRecordLike, "iTaskStatus")
                End Using
            End Using
        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetRecord: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get Datarow "

    ''' <summary>
    ''' Returns the first row of the whole table. With no ORDER BY, SQL Server does not define which
    ''' row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDbiTaskStatus.clsDriTaskStatus

        ' Makes the result Nothing when the table has no rows.
        GetDataRow = Nothing

        Try
            ' Perform the Select statement
            Dim strSql As String = "SELECT [iTaskStatusID], [TaskStatusOrder], " & _
                "[TaskStatusDescription] FROM [iTaskStatus]"

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSql, scConnection, stTransaction)

                ' Initialize the SqlDataAdapater
                Using sdaDatabaseAdapter As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDtiTaskStatus
                    Using dtData As New clsDbiTaskStatus.clsDtiTaskStatus

                        ' Perform the Adapterfill
                        sdaDatabaseAdapter.Fill(dtData)

                        ' Check to see if the number of rows returned is greater than zero or not
                        If dtData.Rows.Count > 0 Then
                            ' Return the 1st one
                            GetDataRow = CType(dtData.Rows(0), clsDbiTaskStatus.clsDriTaskStatus)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality-only filters, unlike GetDataRowLike. When several rows match, only the first is
    ''' returned, and their order is not defined.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTaskStatus.clsDriTaskStatus
        ' Stays Nothing when no row matches and is returned after the Try.
        Dim drData As clsDbiTaskStatus.clsDriTaskStatus = Nothing
        Try
            ' Declare Local Variables
            Dim strSQL As String ' Stores the SQL Statement
            Dim colWhereClause As New List(Of String) ' Stores a collection of Where Clauses for each paramter passed in

            ' Start off with our SELECT Statement
            strSQL = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] " & _
                    "FROM [iTaskStatus]"

            ' Loop through each parameter passed in
            For Each pmParam As SqlParameter In aspParams
                ' Make sure the parameter starts with @
                If Not pmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If
                colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)

            Next

            ' Now add the WHERE clause collection to the strSQL String
            If colWhereClause.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(colWhereClause.ToArray, " AND ")
            End If

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Add our parameters
                cmdDatabase.Parameters.AddRange(aspParams)

                ' Initialize the SqlDataAdapter
                Using sdaDatabaseAdapater As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDtiTaskStatus
                    Using dtData As New clsDbiTaskStatus.clsDtiTaskStatus
                        ' Perform the Adapterfill
                        sdaDatabaseAdapater.Fill(dtData)
                        ' Check to see if the number of rows returned is greater than zero or not
                        If dtData.Rows.Count > 0 Then
                            ' Return the 1st one
                            drData = CType(dtData.Rows(0), clsDbiTaskStatus.clsDriTaskStatus)
                        End If
                    End Using
                End Using
            End Using
        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: Error retrieving data from " & _
"table ""iTaskStatus"": " & ex.Message, ex)
        End Try
        Return drData
    End Function

    ''' <summary>
    ''' Uses LIKE for String values. When several rows match, only the first is returned, and their
    ''' order is not defined.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTaskStatus.clsDriTaskStatus
        ' Stays Nothing when no row matches.
        Dim drData As clsDbiTaskStatus.clsDriTaskStatus = Nothing
        Try
            ' Declare Local Variables
            Dim strSQL As String ' Stores the SQL Statement
            Dim colWhereClause As New List(Of String) ' Stores a collection of Where Clauses for each paramter passed in

            ' Start off with our SELECT Statement
            strSQL = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] " & _
                "FROM [iTaskStatus]"

            ' Loop through each parameter passed in
            For Each pmParam As SqlParameter In aspParams
                ' Make sure the parameter starts with @
                If Not pmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                End If

                ' Use "LIKE" instead of "=" if we pass in a string as the "=" operator will never find a matching string
                If TypeOf pmParam.Value Is String Then
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmParam.ParameterName)
                Else
                    colWhereClause.Add("[" & pmParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmParam.ParameterName)
                End If
            Next

            ' Now add the WHERE clause collection to the strSQL String
            If colWhereClause.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(colWhereClause.ToArray, " AND ")
            End If

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Add our parameters
                cmdDatabase.Parameters.AddRange(aspParams)

                ' Initialize the SqlDataAdapter
                Using sdaDatabaseAdapater As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDtiTaskStatus
                    Using dtData As New clsDbiTaskStatus.clsDtiTaskStatus
                        ' Perform the Adapterfill
                        sdaDatabaseAdapater.Fill(dtData)
                        ' Check to see if the number of rows returned is greater than zero or not
                        If dtData.Rows.Count > 0 Then
                            ' Return the 1st one
                            drData = CType(dtData.Rows(0), clsDbiTaskStatus.clsDriTaskStatus)
                        End If
                    End Using
                End Using
            End Using
        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: Error retrieving data from " & _
"table ""iTaskStatus"": " & ex.Message, ex)
        End Try
        Return drData
    End Function

    ''' <summary>
    ''' Returns Nothing when no row has this ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, ByVal guidiTaskStatusID As Guid) As clsDbiTaskStatus.clsDriTaskStatus

        GetDataRow = Nothing

        Try
            ' Perform the Select statement
            Dim strSql As String = "SELECT [iTaskStatusID], [TaskStatusOrder], " & _
                "[TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSql, scConnection, stTransaction)
                ' Add our Parameters
                cmdDatabase.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)

                ' Initialize the SqlDataAdapter
                Using sdaDatabaseAdapter As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDtiTaskStatus
                    Using dtData As New clsDbiTaskStatus.clsDtiTaskStatus

                        ' Perform the Adapterfill
                        sdaDatabaseAdapter.Fill(dtData)

                        ' Check to see if the number of rows returned is greater than zero or not
                        If dtData.Rows.Count > 0 Then
                            ' Return the 1st one
                            GetDataRow = CType(dtData.Rows(0), clsDbiTaskStatus.clsDriTaskStatus)
                        End If
                    End Using

                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get Datatable "

    ''' <summary>
    ''' Returns every row in the table, in no defined order, inside stTransaction.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDbiTaskStatus.clsDtiTaskStatus

        Try
            ' Perform the Select statement
            Dim strSql As String = "SELECT [iTaskStatusID], [TaskStatusOrder], " & _
                "[TaskStatusDescription] FROM [iTaskStatus]"

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSql, scConnection, stTransaction)
                ' NOTE: Any parameters that would be passed into the cmdDatabase should be added before the SqlDataAdapter command

                ' Initialize the SqlDataAdapater
                Using sdaDatabaseAdapter As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDtiTaskStatus
                    GetDataTable = New clsDbiTaskStatus.clsDtiTaskStatus

                    ' Fill the typed datatable with the results of the sdaDatabaseAdapter.Fill
                    sdaDatabaseAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row sorted by the validated strOrderBy, for example "TaskStatusOrder,
    ''' TaskStatusDescription DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDbiTaskStatus.clsDtiTaskStatus

        Try
            ' Perform the Select statement
            Dim strSql As String = "SELECT [iTaskStatusID], [TaskStatusOrder], " & _
                "[TaskStatusDescription] FROM [iTaskStatus] ORDER BY " & BuildOrderBy(strOrderBy)

            ' Initialize and define a new Sql Command
            Using cmdDatabase As New SqlCommand(strSql, scConnection, stTransaction)
                ' NOTE: Any parameters that would be passed into the cmdDatabase should be added before the SqlDataAdapter command

                ' Initialize the SqlDataAdapater
                Using sdaDatabaseAdapter As New SqlDataAdapter(cmdDatabase)
                    ' Initialize the clsDtiTaskStatus
                    GetDataTableSort = New clsDbiTaskStatus.clsDtiTaskStatus

                    ' Fill the typed datatable with the results of the sdaDatabaseAdapter.Fill
                    sdaDatabaseAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from " & _
                "table ""iTaskStatus"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

#Region " Private Methods "


#End Region

End Class
