' Reads rows of the iRecertificationCondition table over a caller-supplied connection and
' transaction. The rows come back either in a clsDtiRecertificationCondition object or in a
' clsDsiRecertificationCondition set under the table name "iRecertificationCondition". Every
' method builds the same four-column SELECT, may add a WHERE clause and an ORDER BY clause, and
' runs it through a SqlDataAdapter bound to a SqlCommand enlisted in the given transaction.
' Filtered variants turn each caller parameter's name into both a column and a placeholder, joined
' with AND; Like variants compare string values with LIKE, and Sort variants append the text
' ValidateOrderBy returns. No state is kept between calls, and any failure other than a thread
' abort surfaces as an ApplicationException wrapping the original error.
Imports System
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text

Partial Friend NotInheritable Class clsDbiRecertificationCondition

#Region "'Methods - Data Access - Get'"

#Region "'        Method  - ValidateOrderBy'"


#End Region

#Region "'        Method  - GetDataTable'"

    ''' <summary>
    ''' Returns every row of the table, ordered by the clause ValidateOrderBy produces from
    ''' strOrderBy. There is no WHERE clause, so the result is empty only when the table itself has
    ''' no rows. The command runs on scConnection under stTransaction, so rows written earlier in
    ''' the same transaction are visible to this read.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiRecertificationCondition
        Dim dtiRecertificationCondition As clsDtiRecertificationCondition
        Dim strSQL As String

        Try
            ' The trailing space after the table name keeps "ORDER BY" from running into it. The
            ' statement therefore ends "[iRecertificationCondition] ORDER BY " followed by
            ' whatever ValidateOrderBy returns.
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition] " &
                     "ORDER BY " & ValidateOrderBy(strOrderBy)

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction),
                  daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                ' A new object is created on each call and handed to the caller. Fill loads the
                ' result rows into it and leaves it empty, not Nothing, when no row is returned.
                dtiRecertificationCondition = New clsDtiRecertificationCondition
                daAdapter.Fill(dtiRecertificationCondition)

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown untouched, so the general handler below does not disguise
            ' them as data errors.
            Throw

        Catch ex As Exception
            ' Every other failure, including SQL errors and adapter exceptions, is rethrown as an
            ' ApplicationException. Its message carries the table name and the original message,
            ' and the original exception is kept as InnerException so callers can still reach the
            ' SqlException details.
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        ' Reached only when the Try block completed, because both Catch branches rethrow; the
        ' variable is therefore always assigned here.
        Return dtiRecertificationCondition

    End Function

    ''' <summary>
    ''' Returns rows whose columns equal the values of the supplied parameters, one equality test
    ''' per parameter, all combined with AND. Passing no parameters leaves the SELECT unfiltered, so
    ''' every row comes back.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Dim dtiRecertificationCondition As clsDtiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                ' The leading '@' is required because the same name serves both as the SQL
                ' placeholder and, once stripped, as the column name. A name such as
                ' "RecertificationConditionIsActive" without it throws here, and the general Catch
                ' below rewraps that as a retrieval error.
                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)

            Next 'stParam

            ' Each clause is built from the parameter name alone; Trim removes '@' from both ends
            ' of it. For example, "@RecertificationConditionIsActive" becomes
            ' "[RecertificationConditionIsActive] = @RecertificationConditionIsActive". With no
            ' parameters the WHERE keyword is skipped, since "WHERE" followed by nothing would not
            ' parse.
            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' The caller's own SqlParameter objects are attached to this command and supply
                ' the values for the placeholders the loop wrote. ADO.NET refuses to add an
                ' instance that another command's collection already holds, so the same instances
                ' can't be reused while another command still contains them.
                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dtiRecertificationCondition = New clsDtiRecertificationCondition
                    ' The adapter executes the command on the caller's connection inside the
                    ' caller's transaction. It neither commits nor rolls back, so the
                    ' transaction's outcome stays with the caller.
                    daAdapter.Fill(dtiRecertificationCondition)

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dtiRecertificationCondition

    End Function

    ''' <summary>
    ''' Applies the same equality filter as the parameter-only GetDataTable overload, then sorts.
    ''' ORDER BY must follow the WHERE clause, which is why it is appended only after the filter
    ''' text is complete.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Dim dtiRecertificationCondition As clsDtiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)

            Next 'stParam

            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            ' Appended even when no parameters were given, which produces "SELECT ... FROM
            ' [iRecertificationCondition] ORDER BY ..." with no WHERE. The leading space separates
            ' it from the last clause or from the table name.
            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Parameters are attached only after the SQL text is final. Their names always
                ' match the placeholders written into the WHERE clause, because both come from the
                ' same ParameterName.
                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dtiRecertificationCondition = New clsDtiRecertificationCondition
                    daAdapter.Fill(dtiRecertificationCondition)

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dtiRecertificationCondition

    End Function

    ''' <summary>
    ''' Returns rows matching every supplied parameter. String values are compared with LIKE, so the
    ''' caller can put SQL wildcards in them; all other values are compared with equality.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Dim dtiRecertificationCondition As clsDtiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                If TypeOf stParam.Value Is String Then
                    ' For example, a String value "Expired%" in parameter
                    ' "@RecertificationCondition" yields "[RecertificationCondition] LIKE
                    ' @RecertificationCondition", which matches rows whose text starts with
                    ' "Expired". A value with no '%' or '_' makes LIKE behave much like an
                    ' equality test.
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] LIKE " & stParam.ParameterName)
                Else
                    ' The branch is chosen by the runtime type of Value, not by DbType. A Guid,
                    ' Boolean or Integer value, a Nothing value and DBNull.Value all take this
                    ' equality form.
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)
                End If

            Next 'stParam

            ' Mixed parameters combine under AND. For example, a String "%lapse%" and a Boolean
            ' True give "WHERE [RecertificationCondition] LIKE @RecertificationCondition AND
            ' [RecertificationConditionIsActive] = @RecertificationConditionIsActive".
            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' The values reach the server as parameters, so wildcard characters are
                ' interpreted by LIKE while the value text itself is never spliced into the SQL
                ' string.
                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dtiRecertificationCondition = New clsDtiRecertificationCondition
                    daAdapter.Fill(dtiRecertificationCondition)

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dtiRecertificationCondition

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filter of GetDataTableLike with the ORDER BY text from
    ''' ValidateOrderBy; the filter is finished before the sort is appended.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Dim dtiRecertificationCondition As clsDtiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                If TypeOf stParam.Value Is String Then
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] LIKE " & stParam.ParameterName)
                Else
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)
                End If

            Next 'stParam

            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            ' Added after the optional WHERE clause, so the statement stays well formed whether or
            ' not any parameters were supplied.
            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dtiRecertificationCondition = New clsDtiRecertificationCondition
                    daAdapter.Fill(dtiRecertificationCondition)

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dtiRecertificationCondition

    End Function

    ''' <summary>
    ''' Returns the rows whose RecertificationConditionID equals the given Guid. The placeholder
    ''' name is fixed in the SQL text, so unlike the ParamArray overloads there is no name check.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidRecertificationConditionID As Guid) As clsDtiRecertificationCondition
        Dim dtiRecertificationCondition As clsDtiRecertificationCondition
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition] " &
                     "WHERE " &
                     "[RecertificationConditionID] = @RecertificationConditionID"

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                With cmdCommand
                    ' AddWithValue infers the SQL type from the Guid argument and maps it to
                    ' uniqueidentifier. Guid is a value type, so a value is always sent and the
                    ' parameter never carries NULL.
                    Call .Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                End With

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dtiRecertificationCondition = New clsDtiRecertificationCondition
                    ' If no row has this ID, the returned object is empty rather than Nothing, so
                    ' "not found" shows up as zero rows.
                    daAdapter.Fill(dtiRecertificationCondition)

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dtiRecertificationCondition

    End Function

    ''' <summary>
    ''' Performs the ID lookup of the previous method with an ORDER BY appended; the sort only
    ''' affects the order among rows that share the ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidRecertificationConditionID As Guid) As clsDtiRecertificationCondition
        Dim dtiRecertificationCondition As clsDtiRecertificationCondition
        Dim strSQL As String

        Try
            ' Here the ORDER BY is concatenated directly after the placeholder, and its own
            ' leading space keeps "@RecertificationConditionID" and "ORDER" apart.
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition] " &
                     "WHERE " &
                     "[RecertificationConditionID] = @RecertificationConditionID" &
                     " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                With cmdCommand
                    Call .Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                End With

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dtiRecertificationCondition = New clsDtiRecertificationCondition
                    daAdapter.Fill(dtiRecertificationCondition)

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dtiRecertificationCondition

    End Function

#End Region

#Region "'        Method  - GetDataSet'"

    ''' <summary>
    ''' Returns every row in a new clsDsiRecertificationCondition set, unfiltered and with no ORDER
    ''' BY, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiRecertificationCondition
        Dim dsiRecertificationCondition As clsDsiRecertificationCondition
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dsiRecertificationCondition = New clsDsiRecertificationCondition
                    ' The second argument names the table inside the set that receives the rows,
                    ' so callers find the results under "iRecertificationCondition".
                    daAdapter.Fill(dsiRecertificationCondition, "iRecertificationCondition")

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dsiRecertificationCondition

    End Function

    ''' <summary>
    ''' Reads the whole table into a set, sorted by the clause ValidateOrderBy builds from
    ''' strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiRecertificationCondition
        Dim dsiRecertificationCondition As clsDsiRecertificationCondition
        Dim strSQL As String

        Try
            ' With no WHERE clause, the ORDER BY follows the table name directly, and its leading
            ' space separates the two.
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]" &
                     " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dsiRecertificationCondition = New clsDsiRecertificationCondition
                    daAdapter.Fill(dsiRecertificationCondition, "iRecertificationCondition")

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dsiRecertificationCondition

    End Function

    ''' <summary>
    ''' Set-returning counterpart of the parameter-filtered GetDataTable: one equality test per
    ''' parameter, joined with AND. Passing no parameters returns every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationCondition
        Dim dsiRecertificationCondition As clsDsiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)

            Next 'stParam

            ' Join inserts " AND " only between clauses, so a single parameter gives "WHERE
            ' [RecertificationConditionID] = @RecertificationConditionID" with no stray connector.
            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dsiRecertificationCondition = New clsDsiRecertificationCondition
                    daAdapter.Fill(dsiRecertificationCondition, "iRecertificationCondition")

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dsiRecertificationCondition
    End Function

    ''' <summary>
    ''' Applies the equality filter of GetDataSet and then the sort, appending WHERE before ORDER BY
    ''' as SQL grammar requires.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationCondition
        Dim dsiRecertificationCondition As clsDsiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)

            Next 'stParam

            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' These are the caller's own parameter objects, attached after the SQL text,
                ' including the ORDER BY, is fully built.
                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dsiRecertificationCondition = New clsDsiRecertificationCondition
                    daAdapter.Fill(dsiRecertificationCondition, "iRecertificationCondition")

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dsiRecertificationCondition
    End Function

    ''' <summary>
    ''' Set-returning counterpart of GetDataTableLike: String values are compared with LIKE and all
    ''' others with equality, combined under AND.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationCondition
        Dim dsiRecertificationCondition As clsDsiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                If TypeOf stParam.Value Is String Then
                    ' The caller controls matching through the wildcards placed in the value. For
                    ' example, "%" alone matches any non-NULL text, while NULL column values never
                    ' satisfy LIKE.
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] LIKE " & stParam.ParameterName)
                Else
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)
                End If

            Next 'stParam

            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dsiRecertificationCondition = New clsDsiRecertificationCondition
                    daAdapter.Fill(dsiRecertificationCondition, "iRecertificationCondition")

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        Return dsiRecertificationCondition
    End Function

    ''' <summary>
    ''' Fills a set using the Like filter plus a sort. The filter loop, the WHERE assembly and the
    ''' ORDER BY step run in that fixed order.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationCondition
        Dim dsiRecertificationCondition As clsDsiRecertificationCondition
        Dim alWhere As New List(Of String)
        Dim stParam As SqlParameter
        Dim strSQL As String

        Try
            strSQL = "SELECT " &
                     "[RecertificationConditionID], " &
                     "[RecertificationCondition], " &
                     "[RecertificationConditionOrder], " &
                     "[RecertificationConditionIsActive] " &
                     "FROM " &
                     "[iRecertificationCondition]"
            'Build parameter list
            For Each stParam In aspParams

                If Not stParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & stParam.ParameterName)

                'Specify parameter to compare on
                If TypeOf stParam.Value Is String Then
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] LIKE " & stParam.ParameterName)
                Else
                    alWhere.Add("[" & stParam.ParameterName.Trim("@"c) & "] = " & stParam.ParameterName)
                End If

            Next 'stParam

            If alWhere.Count > 0 Then strSQL += " WHERE " & Join(alWhere.ToArray(), " AND ")

            ' Appended last, so it follows any WHERE clause; with no parameters it directly
            ' follows the table name.
            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Setup command and adapter objects the query of this document
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Call cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                    dsiRecertificationCondition = New clsDsiRecertificationCondition
                    daAdapter.Fill(dsiRecertificationCondition, "iRecertificationCondition")

                End Using 'daAdapter

            End Using 'command and adapter

        Catch ex1 As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table """ &
                                              "iRecertificationCondition" & """: " & ex.Message, ex)

        End Try

        ' Reached only on success, since both handlers above rethrow; a failed read never hands
        ' back a partly filled set.
        Return dsiRecertificationCondition
    End Function

#End Region

#End Region

End Class
