Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System

Partial Friend NotInheritable Class clsDbiAttachment


    '''****************************************************************************************************
    '''*	DBI Method:	GetDataSetLike()
    '''*
    '''*	Purpose:  	Gets matching records from the database using LIKE operator for strings.
    '''*
    '''*	Inputs:		ByVal: SqlConnection, SqlTransaction, ParamArray SqlParameter()
    '''*	Returns:	clsDsiAttachment
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment
        ' Builds the WHERE clause from the parameter names themselves. The caller's connection is
        ' used and never disposed here; if it is closed, Fill opens it for the query and closes it
        ' again. If the connection has a pending SqlTransaction, stTransaction must be that
        ' transaction, because SqlCommand will not run on such a connection without it. Pass
        ' Nothing when there is none.
        Try
            ' Declaration Section
            Dim strSQL As String                                        ' String variable to hold SQL string
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter                                 ' Used as part of the loop to add the aspParams array of parameters
            Dim scCommand As SqlCommand                                 ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter                            ' Adapter used to create the data set
            Dim dsDataSet As clsDsiAttachment                           ' Data Set to pass back

            ' Build SQL String
            strSQL = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause, using LIKE method for strings
            For Each spParam In aspParams
                ' Each parameter name must start with '@'. The ApplicationException thrown here is
                ' caught below and wrapped again, so callers find it as the InnerException.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' The column name is the parameter name with '@' trimmed from both ends, so
                    ' "@FileLocation" gives "[FileLocation] LIKE @FileLocation". String values go
                    ' to LIKE, so the caller supplies any % or _ wildcards. "%.pdf" matches
                    ' locations ending in .pdf, and a value with no wildcard matches only the
                    ' whole text.
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Every value that is not a String compares with =, including a Guid, a number
                    ' or DBNull. Under the default ANSI_NULLS setting, a DBNull value matches no
                    ' rows.
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                ' Filters are joined with AND, so a row must meet every one. With no parameters no
                ' WHERE is added, and every row in the table is read.
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' Create Command 
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            ' AddRange attaches the caller's own SqlParameter objects. A SqlParameter can belong
            ' to only one parameter collection at a time, so each call needs parameter objects not
            ' already held by another command. Each Try/Finally releases only what was created
            ' before it, so the command is disposed even if adding parameters or filling fails.
            Try
                ' Add Parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                sdaAdapter = New SqlDataAdapter(scCommand)

                ' A new data set is made on each call, so the result holds only this query's rows.
                ' No match gives an empty "iAttachment" table rather than an error.
                Try
                    ' Create Data Set
                    dsDataSet = New clsDsiAttachment

                    ' Fill Data Set
                    sdaAdapter.Fill(dsDataSet, "iAttachment")
                Finally
                    ' Cleanup
                    If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                End Try
            Finally
                ' Cleanup
                If scCommand IsNot Nothing Then scCommand.Dispose()
            End Try

            ' Return Answer
            GetDataSetLike = dsDataSet
            Exit Function
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is rather than wrapped, so callers still see it as an
            ' abort.
            Throw
        Catch ex As Exception
            ' Every other error becomes an ApplicationException whose message names the table and
            ' repeats the original message. The original exception is kept as InnerException.
            Throw (New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Function   ' GetDataSetLike()

    '''****************************************************************************************************
    '''*	DBI Method:	GetDataSetLikeSort()
    '''*
    '''*	Purpose:  	Gets matching records from the database using LIKE operator for strings.
    '''*
    '''*	Inputs:		ByVal: String, SqlConnection, SqlTransaction, ParamArray SqlParameter()
    '''*	Returns:	clsDsiAttachment
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment
        ' Uses the same filtering and transaction rules as GetDataSetLike. The ORDER BY is
        ' appended after the WHERE clause, which is the order SQL requires.
        Try
            ' Declaration Section
            Dim strSQL As String                                        ' String variable to hold SQL string
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter                                 ' Used as part of the loop to add the aspParams array of parameters
            Dim scCommand As SqlCommand                                 ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter                            ' Adapter used to create the data set
            Dim dsDataSet As clsDsiAttachment                           ' Data Set to pass back

            ' Build SQL String
            strSQL = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause, using LIKE method for strings
            For Each spParam In aspParams
                ' A name without '@' throws before any SQL is built or any command is created.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' String values use LIKE, so the caller supplies the wildcards.
                    ' "@FileLocation" set to "%.doc%" matches any location containing ".doc".
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Guid and numeric values, such as an "@iTaskID" key, compare with exact
                    ' equality.
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                ' All filters must hold together. With an empty parameter list, every row is read
                ' and then sorted.
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' The sort text is checked before the command exists, so a rejected clause throws here
            ' and the query never runs.
            strSQL &= " ORDER BY " & CheckOrderByClause(strOrderBy)

            ' Create Command 
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            Try
                ' Add Parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                sdaAdapter = New SqlDataAdapter(scCommand)

                Try
                    ' Create Data Set
                    dsDataSet = New clsDsiAttachment

                    ' Fill Data Set
                    sdaAdapter.Fill(dsDataSet, "iAttachment")
                Finally
                    ' Cleanup
                    If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                End Try
            Finally
                ' Cleanup
                If scCommand IsNot Nothing Then scCommand.Dispose()
            End Try

            ' Return Answer
            GetDataSetLikeSort = dsDataSet
            Exit Function
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unwrapped so the abort keeps its own type.
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Function   ' GetDataSetLikeSort()

    '''****************************************************************************************************
    '''*	DBI Method:	GetDataSet()
    '''*
    '''*	Purpose:  	Gets matching record from the database using the Primary Key.
    '''*
    '''*	Inputs:		ByVal: SqlConnection, SqlTransaction, guidAttachmentID
    '''*	Returns:	clsDsiAttachment
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidAttachmentID As System.Guid) As clsDsiAttachment
        ' Reads one AttachmentID. AddWithValue with a Guid sends a uniqueidentifier parameter, and
        ' an unknown ID returns an empty table rather than throwing. The caller owns the
        ' connection and transaction, as in GetDataSetLike.
        Try
            ' Declaration Section
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set
            Dim dsDataSet As clsDsiAttachment       ' Data Set to pass back

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment] " & _
                "WHERE " & _
                "[AttachmentID] = @AttachmentID"

            ' Create Command 
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            ' The command is disposed in the Finally even if adding the parameter or filling
            ' fails.
            Try
                ' Build Parameters
                scCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)

                ' Create Data Adapter
                sdaAdapter = New SqlDataAdapter(scCommand)

                Try
                    ' Create Data Set
                    dsDataSet = New clsDsiAttachment

                    ' Fill Data Set
                    sdaAdapter.Fill(dsDataSet, "iAttachment")
                Finally
                    ' Cleanup
                    If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                End Try
            Finally
                ' Cleanup
                If scCommand IsNot Nothing Then scCommand.Dispose()
            End Try

            ' Return Answer
            GetDataSet = dsDataSet
            Exit Function
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Function   ' GetDataSet()

    '''****************************************************************************************************
    '''*	DBI Method:	GetRecord()
    '''*
    '''*	Purpose:   	Get all of the fields for the primary key and fill a data set with that data.
    '''*
    '''*	Inputs:		ByVal: SqlConnection, SqlTransaction, guidAttachmentID
    '''*	Returns:	clsDsiAttachment
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidAttachmentID As System.Guid) As clsDsiAttachment
        ' Runs the same query as GetDataSet with the same connection and transaction rules. Only
        ' the text of the wrapped error message differs.
        Try
            ' Declaration Section
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set
            Dim dsDataSet As clsDsiAttachment       ' Data Set to pass back

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment] " & _
                "WHERE " & _
                "[AttachmentID] = @AttachmentID"

            ' Create Command 
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            Try
                ' Build Parameters
                scCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)

                ' Create Data Adapter
                sdaAdapter = New SqlDataAdapter(scCommand)

                Try
                    ' Create Data Set
                    dsDataSet = New clsDsiAttachment

                    ' Fill Data Set
                    sdaAdapter.Fill(dsDataSet, "iAttachment")
                Finally
                    ' Cleanup
                    If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                End Try
            Finally
                ' Cleanup
                If scCommand IsNot Nothing Then scCommand.Dispose()
            End Try

            ' Return Answer
            GetRecord = dsDataSet
            Exit Function
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Function   ' GetRecord()

    '''****************************************************************************************************
    '''*	DBI Method:	GetRecord()
    '''*
    '''*	Purpose:  	Resets the data set with data when search params are sent.
    '''*
    '''*	Inputs:		ByVal: SqlConnection, SqlTransaction, ParamArray SqlParameter()
    '''*	Returns:	clsDsiAttachment
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment
        ' Unlike the Like variants, every parameter is compared with =, strings included. A % in a
        ' string value is therefore matched as a literal character, not as a wildcard.
        Try
            ' Declaration Section
            Dim strSQL As String                                        ' String variable to hold SQL string
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter                                 ' Used as part of the loop to add the aspParams array of parameters
            Dim scCommand As SqlCommand                                 ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter                            ' Adapter used to create the data set
            Dim dsDataSet As clsDsiAttachment                           ' Data Set to pass back

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause
            For Each spParam In aspParams
                ' The '@' check runs before anything is built, so a bad name costs no command
                ' object.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' "@iTaskID" gives "[iTaskID] = @iTaskID", which reads every attachment of that
                ' task.
                alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                ' Joined with AND. No parameters means no WHERE clause and the whole table.
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' Create Command 
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            ' The parameter objects passed in are added as they are, so each call needs ones that
            ' no other command already holds.
            Try
                ' Add Parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                sdaAdapter = New SqlDataAdapter(scCommand)

                Try
                    ' Create Data Set
                    dsDataSet = New clsDsiAttachment

                    ' Fill Data Set
                    sdaAdapter.Fill(dsDataSet, "iAttachment")
                Finally
                    ' Cleanup
                    If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                End Try
            Finally
                ' Cleanup
                If scCommand IsNot Nothing Then scCommand.Dispose()
            End Try

            ' Return Answer
            GetRecord = dsDataSet
            Exit Function
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Function   ' GetRecord()

    '''****************************************************************************************************
    '''*	DBI Method:	GetRecordLike()
    '''*
    '''*	Purpose:  	Resets the data set with data when search params are sent.
    '''*
    '''*	Inputs:		ByVal: SqlConnection, SqlTransaction, ParamArray SqlParameter()
    '''*	Returns:	clsDsiAttachment
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment
        ' Builds the same query as GetDataSetLike, using LIKE for string values and = for
        ' everything else, under the same caller-owned connection and transaction.
        Try
            ' Declaration Section
            Dim strSQL As String                                        ' String variable to hold SQL string
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter                                 ' Used as part of the loop to add the aspParams array of parameters
            Dim scCommand As SqlCommand                                 ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter                            ' Adapter used to create the data set
            Dim dsDataSet As clsDsiAttachment                           ' Data Set to pass back

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause, using LIKE method for strings
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' The caller places any % or _ in the value itself. A value with no wildcard
                    ' matches only the full text.
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                ' All conditions must match. An empty parameter list returns every row.
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' Create Command 
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            Try
                ' Add Parameters
                scCommand.Parameters.AddRange(aspParams)

                ' Create Data Adapter
                sdaAdapter = New SqlDataAdapter(scCommand)

                Try
                    ' Create Data Set
                    dsDataSet = New clsDsiAttachment

                    ' Fill Data Set
                    sdaAdapter.Fill(dsDataSet, "iAttachment")
                Finally
                    ' Cleanup
                    If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                End Try
            Finally
                ' Cleanup
                If scCommand IsNot Nothing Then scCommand.Dispose()
            End Try

            ' Return Answer
            GetRecordLike = dsDataSet
            Exit Function
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Function   ' GetRecordLike()

    '''****************************************************************************************************
    '''*	DBI Method:	Fill()
    '''*
    '''*	Purpose:  	Fills a data set with all of the data from the table.
    '''*
    '''*	Inputs:		ByVal: DataSet 
    '''*	Returns:	
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Sub Fill(ByVal dsDataSet As DataSet)
        ' Opens and closes its own connection from ApplicationVariables.gConnectionString, so it
        ' runs outside any SqlTransaction the caller holds. Rows are added to the "iAttachment"
        ' table of the data set passed in, and rows already there are not cleared first.
        Try
            ' Declaration Section
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scConnection As SqlConnection       ' Connection object that is used to connect
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment]"

            ' Create Connection 
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' Open is inside the Try, so the connection is disposed even when opening fails.
            ' Because the connection is already open, Fill leaves it open, and the explicit Close
            ' below ends it.
            Try
                ' Open Connection
                scConnection.Open()

                ' Create Command 
                scCommand = New SqlCommand(strSQL, scConnection)

                Try
                    ' Create Data Adapter
                    sdaAdapter = New SqlDataAdapter(scCommand)

                    ' If the target table defines a primary key, incoming rows whose key is
                    ' already present update those rows. Without a key, calling this twice adds
                    ' every row twice.
                    Try
                        ' Fill Data Set
                        sdaAdapter.Fill(dsDataSet, "iAttachment")
                    Finally
                        ' Cleanup
                        If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                    End Try
                Finally
                    ' Cleanup
                    If scCommand IsNot Nothing Then scCommand.Dispose()
                End Try

                ' Close Connection
                scConnection.Close()
            Finally
                ' Cleanup
                If scConnection IsNot Nothing Then scConnection.Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ex As Exception
            ' All other errors, including a failed Open, are wrapped with the table name, and the
            ' original is kept as InnerException.
            Throw (New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Sub    ' Fill()

    '''****************************************************************************************************
    '''*	DBI Method:	FillSort()
    '''*
    '''*	Purpose:  	Fills a data set with all of the data from the table.  Passes in an order by clause.
    '''*
    '''*	Inputs:		ByVal: DataSet, String
    '''*	Returns:	
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, ByVal strOrderBy As String)
        ' Reads the whole table on its own connection into the caller's data set, in the requested
        ' order.
        Try
            ' Declaration Section
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scConnection As SqlConnection       ' Connection object that is used to connect
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set

            ' Build SQL String
            strSQL = _
                    "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                    "FROM [iAttachment] ORDER BY " & CheckOrderByClause(strOrderBy)

            ' Create Connection 
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' The connection is disposed in the Finally even when Open, the command or Fill
            ' throws.
            Try
                ' Open Connection
                scConnection.Open()

                ' Create Command 
                scCommand = New SqlCommand(strSQL, scConnection)

                Try
                    ' Create Data Adapter
                    sdaAdapter = New SqlDataAdapter(scCommand)

                    Try
                        ' Fill Data Set
                        sdaAdapter.Fill(dsDataSet, "iAttachment")
                    Finally
                        ' Cleanup
                        If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                    End Try
                Finally
                    ' Cleanup
                    If scCommand IsNot Nothing Then scCommand.Dispose()
                End Try

                ' Close Connection
                scConnection.Close()
            Finally
                ' Cleanup
                If scConnection IsNot Nothing Then scConnection.Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Sub    ' FillSort()

    '''****************************************************************************************************
    '''*	DBI Method:	Fill()
    '''*
    '''*	Purpose:  	Fills a data set with all of the data from the table.  Passes in search params.
    '''*
    '''*	Inputs:		ByVal: DataSet, ParamArray SqlParameter()
    '''*	Returns:	
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Sub Fill(ByVal dsDataSet As DataSet, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Uses its own connection, like Fill(DataSet). Every filter uses =, so string values are
        ' compared exactly with no wildcards.
        Try
            ' Declaration Section
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter             ' Used as part of the loop to add the aspParams array of parameters
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scConnection As SqlConnection       ' Connection object that is used to connect
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause
            For Each spParam In aspParams
                ' Checked before the connection is created, so a bad name never opens a
                ' connection.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' "@AttachmentID" gives "[AttachmentID] = @AttachmentID". The column name is the
                ' parameter name with '@' trimmed from both ends.
                alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                ' A row must meet every filter. No parameters means every row is added to the data
                ' set.
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' Create Connection 
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                ' Open Connection
                scConnection.Open()

                ' Create Command 
                scCommand = New SqlCommand(strSQL, scConnection)

                ' The caller's SqlParameter objects are attached directly and stay with this
                ' command, so they cannot be passed to another command in the same call.
                Try
                    ' Add Parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create Data Adapter
                    sdaAdapter = New SqlDataAdapter(scCommand)

                    Try
                        ' Fill Data Set
                        sdaAdapter.Fill(dsDataSet, "iAttachment")
                    Finally
                        ' Cleanup
                        If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                    End Try
                Finally
                    ' Cleanup
                    If scCommand IsNot Nothing Then scCommand.Dispose()
                End Try

                ' Close Connection
                scConnection.Close()
            Finally
                ' Cleanup
                If scConnection IsNot Nothing Then scConnection.Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Sub    ' Fill()

    '''****************************************************************************************************
    '''*	DBI Method:	FillSort()
    '''*
    '''*	Purpose:  	Fills a data set with all of the data from the table.  Passes in search params,
    '''*             and order by clause.
    '''*
    '''*	Inputs:		ByVal: DataSet, String, ParamArray SqlParameter()
    '''*	Returns:	
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Same exact-match filters as Fill with parameters, followed by a checked ORDER BY, on its
        ' own connection.
        Try
            ' Declaration Section
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter             ' Used as part of the loop to add the aspParams array of parameters
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scConnection As SqlConnection       ' Connection object that is used to connect
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' The check runs before the connection is opened, so a rejected clause throws without
            ' touching the server.
            strSQL &= " ORDER BY " & CheckOrderByClause(strOrderBy)

            ' Create Connection 
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                ' Open Connection
                scConnection.Open()

                ' Create Command 
                scCommand = New SqlCommand(strSQL, scConnection)

                ' Parameters are added only after the connection is open. If Open fails, they are
                ' never attached to this command.
                Try
                    ' Add Parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create Data Adapter
                    sdaAdapter = New SqlDataAdapter(scCommand)

                    Try
                        ' Fill Data Set
                        sdaAdapter.Fill(dsDataSet, "iAttachment")
                    Finally
                        ' Cleanup
                        If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                    End Try
                Finally
                    ' Cleanup
                    If scCommand IsNot Nothing Then scCommand.Dispose()
                End Try

                ' Close Connection
                scConnection.Close()
            Finally
                ' Cleanup
                If scConnection IsNot Nothing Then scConnection.Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Sub    ' FillSort()


    '''****************************************************************************************************
    '''*	DBI Method:	FillLike()
    '''*
    '''*	Purpose:  	Fills a data set with all of the data from the table.  Passes in search params,
    '''*             Uses LIKE method to find Strings.
    '''*
    '''*	Inputs:		ByVal: DataSet, ParamArray SqlParameter()
    '''*	Returns:	
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Sub FillLike(ByVal dsDataSet As DataSet, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Same filtering as GetRecordLike, but on its own connection and into the caller's data
        ' set. Rows already in the table are kept.
        Try
            ' Declaration Section
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter             ' Used as part of the loop to add the aspParams array of parameters
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scConnection As SqlConnection       ' Connection object that is used to connect
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause, using LIKE method for strings
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' String values use LIKE with any wildcards the caller puts in the value.
                    ' "%report%" matches any location containing "report".
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, DBNull included, compare with =.
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                ' All conditions are joined with AND. An empty parameter list loads the whole
                ' table.
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' Create Connection 
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                ' Open Connection
                scConnection.Open()

                ' Create Command 
                scCommand = New SqlCommand(strSQL, scConnection)

                Try
                    ' Add Parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create Data Adapter
                    sdaAdapter = New SqlDataAdapter(scCommand)

                    Try
                        ' Fill Data Set
                        sdaAdapter.Fill(dsDataSet, "iAttachment")
                    Finally
                        ' Cleanup
                        If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                    End Try
                Finally
                    ' Cleanup
                    If scCommand IsNot Nothing Then scCommand.Dispose()
                End Try

                ' Close Connection
                scConnection.Close()
            Finally
                ' Cleanup
                If scConnection IsNot Nothing Then scConnection.Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Sub   ' fillLike

    '''****************************************************************************************************
    '''*	DBI Method:	FillLikeSort()
    '''*
    '''*	Purpose:  	Fills a data set with all of the data from the table.  Passes in search params,
    '''*             and the order by clause. Uses LIKE method to find Strings.
    '''*
    '''*	Inputs:		ByVal: DataSet, String, ParamArray SqlParameter()
    '''*	Returns:	
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Sub FillLikeSort(ByVal dsDataSet As DataSet, ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Combines the LIKE filtering of FillLike with a checked ORDER BY, on its own connection.
        Try
            ' Declaration Section
            Dim alParameters As List(Of String) = New List(Of String)   ' List used to help create the WHERE clause
            Dim spParam As SqlParameter             ' Used as part of the loop to add the aspParams array of parameters
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scConnection As SqlConnection       ' Connection object that is used to connect
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment]"

            ' Loop through Paramaters to build the WHERE clause, using LIKE method for strings
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' The caller supplies the % or _ wildcards inside the string value.
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for a Filter
            If alParameters.Count > 0 Then
                strSQL &= " WHERE " & Join(alParameters.ToArray, " AND ")
            End If

            ' The ORDER BY comes after the WHERE clause and is validated before any connection
            ' exists.
            strSQL &= " ORDER BY " & CheckOrderByClause(strOrderBy)

            ' Create Connection 
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                ' Open Connection
                scConnection.Open()

                ' Create Command 
                scCommand = New SqlCommand(strSQL, scConnection)

                Try
                    ' Add Parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create Data Adapter
                    sdaAdapter = New SqlDataAdapter(scCommand)

                    Try
                        ' Fill Data Set
                        sdaAdapter.Fill(dsDataSet, "iAttachment")
                    Finally
                        ' Cleanup
                        If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                    End Try
                Finally
                    ' Cleanup
                    If scCommand IsNot Nothing Then scCommand.Dispose()
                End Try

                ' Close Connection
                scConnection.Close()
            Finally
                ' Cleanup
                If scConnection IsNot Nothing Then scConnection.Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw (New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Sub   ' FillLikeSort

    '''****************************************************************************************************
    '''*	DBI Method:	Fill()
    '''*
    '''*	Purpose:  	Fills a data set with all of the data from the table.  Passes in a Primary Key.
    '''*
    '''*	Inputs:		ByVal: DataSet, Guid
    '''*	Returns:	
    '''*
    '''*	Modification history:
    '''*
    '''* 	Date      	By      	Reason
    '''*****************************************************************************************************
    Friend Shared Sub Fill(ByVal dsDataSet As DataSet, ByVal guidAttachmentID As System.Guid)
        ' Loads one AttachmentID into the caller's data set on its own connection. An unknown ID
        ' adds no rows and does not throw.
        Try
            ' Declaration Section
            Dim strSQL As String                    ' String variable to hold SQL string
            Dim scConnection As SqlConnection       ' Connection object that is used to connect
            Dim scCommand As SqlCommand             ' Command object used to run the query / stored procedure
            Dim sdaAdapter As SqlDataAdapter        ' Adapter used to create the data set

            ' Build SQL String
            strSQL = _
                "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
                "FROM [iAttachment] " & _
                "WHERE " & _
                "[AttachmentID] = @AttachmentID"

            ' Create Connection 
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                ' Open Connection
                scConnection.Open()

                ' Create Command 
                scCommand = New SqlCommand(strSQL, scConnection)

                ' AddWithValue with a Guid sends a uniqueidentifier parameter, and the value is
                ' never built into the SQL text.
                Try
                    ' Build Parameters
                    scCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)

                    ' Create Data Adapter
                    sdaAdapter = New SqlDataAdapter(scCommand)

                    Try
                        ' Fill Data Set
                        sdaAdapter.Fill(dsDataSet, "iAttachment")
                    Finally
                        ' Cleanup
                        If sdaAdapter IsNot Nothing Then sdaAdapter.Dispose()
                    End Try
                Finally
                    ' Cleanup
                    If scCommand IsNot Nothing Then scCommand.Dispose()
                End Try

                ' Close Connection
                scConnection.Close()
            Finally
                ' Cleanup
                If scConnection IsNot Nothing Then scConnection.Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The error is wrapped with the table name, and the original is kept as
            ' InnerException.
            Throw (New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex))
        End Try
    End Sub    ' Fill()

    '''****************************************************************************************************
    '''*	DBI Method:	CheckOrderByClause()
    '''*
    '''*	Purpose:  	Ensures an order by clause holds only column names, commas and sort keywords.
    '''*
    '''*	Inputs:		ByVal: String
    '''*	Returns:	String
    '''*****************************************************************************************************
    Private Shared Function CheckOrderByClause(ByVal strOrderBy As String) As String
        ' Nothing or an empty string is handed back unchanged with no check, and every caller
        ' appends the result directly after " ORDER BY ".
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
        ' Only letters, digits, underscores, square brackets, dots, commas and whitespace pass.
        ' "[iTaskID] DESC, FileLocation" is returned as given, while "LEN(FileLocation)" throws
        ' because of the parentheses. ASC and DESC pass as plain words, and any column name that
        ' fits the pattern passes whether or not the table has it.
        If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.,\s]*$") Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        ' The accepted text is returned as it came, so column names and sort keywords keep the
        ' caller's spelling and case.
        Return strOrderBy
    End Function   ' CheckOrderByClause()

End Class   ' clsDbiAttachment
