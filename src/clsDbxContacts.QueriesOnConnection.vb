Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxContacts

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' <summary>
    '''     Retrieves the entire table <c>xContacts</c> using 
    '''     the specified connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to use for the
    '''     <see cref="SqlCommand"/>.
    ''' </param>
    ''' <param name="aspParams">
    '''     Array of <see cref="SqlParameter"/> objects used to
    '''     selectivly choose the records to retrieve in the 
    '''     <see cref="DataTable"/>. The names of the 
    '''     <see cref="SqlParameter"/> objects must match exactly
    '''     and begin with a @. The names of the columns for the 
    '''     filter are the ParameterName with the @ character trimmed
    '''     from the leading position. Each <see cref="SqlParameter" /> 
    '''     is linked to its column in the filter with "="
    '''     comparision in a SQL SELECT statement that is combined 
    '''     with the logical "AND". Multiple <see cref="SqlParameter"/> 
    '''     columns are appended to the SQL SELECT statement with the
    '''     logical "AND" operator.
    ''' </param>
    ''' <returns>
    '''     <see cref="clsDtxContacts"/>
    ''' </returns>
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts


        ' Any failure in the body is rethrown below as an ApplicationException, with the original
        ' kept as InnerException. This includes a rejected parameter name.
        Try

            ' Runs before the loop and checks every name that starts with "@" against the known
            ' xContacts columns. A name without "@" passes here and is rejected by the loop
            ' instead. Once this check passes, Trim("@"c) below gives the same text as
            ' Substring(1): a doubled or trailing "@" leaves a name that matches no column and has
            ' already thrown.
            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                ' The "@" is required because the same name serves twice in the SQL text: trimmed,
                ' as the column, and as written, as the placeholder.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' Builds one equality predicate per parameter. The bracketed name keeps the
                ' caller's letter case, not the canonical spelling from GetColumnName. A
                ' DBNull.Value gives "= NULL", which no row satisfies under SQL Server's default
                ' ANSI_NULLS setting.
                lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                  "] = " & sp.ParameterName)
            Next

            ' With no parameters the WHERE clause is left off and every row is returned.
            If lstParamArray.Count > 0 Then
                ' Two parameters give, for example, " WHERE [CompanyID] = @CompanyID AND
                ' [ContactIsActive] = @ContactIsActive".
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If


            ''''''
            '''''' Retrieve the records
            ''''''
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)

                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    ' AddRange has attached the caller's SqlParameter objects to cmdSelect. A
                    ' parameter that already belongs to another command's collection is rejected,
                    ' so each call needs fresh parameter objects. The typed table's column names
                    ' must match the SELECT list, because Fill adds an extra column for any result
                    ' name it cannot match.
                    Dim dtxTable As New clsDtxContacts

                    ' If scConnection is closed, Fill opens it and closes it again afterwards. An
                    ' already open connection is left open.
                    adpTable.Fill(dtxTable)

                    Return dtxTable

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' Lets a thread abort pass through unchanged instead of reporting it as a data
            ' retrieval error.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try


    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' <summary>
    '''     Retrieves the entire table <c>xContacts</c>
    '''     sorting the rows by the column(s) specified in the 
    '''     <paramref name="strOrderBy"/> argument using 
    '''     the specified connection.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''     A comma-delimited list of column name(s) in the 
    '''     table <c>xContacts</c> on which the
    '''     retrieved records are to be sorted.
    ''' </param>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to use for the
    '''     <see cref="SqlCommand"/>.
    ''' </param>
    ''' <param name="aspParams">
    '''     Array of <see cref="SqlParameter"/> objects used to
    '''     selectivly choose the records to retrieve in the 
    '''     <see cref="DataTable"/>. The names of the 
    '''     <see cref="SqlParameter"/> objects must match exactly
    '''     and begin with a @. The names of the columns for the 
    '''     filter are the ParameterName with the @ character trimmed
    '''     from the leading position. Each <see cref="SqlParameter" /> 
    '''     is linked to its column in the filter with "="
    '''     comparision in a SQL SELECT statement that is combined 
    '''     with the logical "AND". Multiple <see cref="SqlParameter"/> 
    '''     columns are appended to the SQL SELECT statement with the
    '''     logical "AND" operator.
    ''' </param>
    ''' <returns>
    '''     <see cref="clsDtxContacts"/>
    ''' </returns>
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts


        ' FormatOrderBy runs inside the Try as well. A bad or Nothing sort list is therefore also
        ' reported as an ApplicationException.
        Try

            ' Replaces the caller's text with a list rebuilt from known column names and ASC/DESC
            ' only, so it can be appended to the SQL as is. This runs before the parameter check,
            ' so a bad sort list is reported first.
            strOrderBy = FormatOrderBy(strOrderBy)
            ' A name with "@" must match a known column; names without "@" are caught by the loop
            ' below.
            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' Same rule as GetDataTable: for example "@ContactCode" gives "[ContactCode] =
                ' @ContactCode".
                lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                  "] = " & sp.ParameterName)
            Next

            ' ORDER BY is appended after this, so it always follows the WHERE clause when there is
            ' one.
            If lstParamArray.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If

            ''''' Append the Order By clause
            strSQL &= " ORDER BY " & strOrderBy

            ''''''
            '''''' Retrieve the records
            ''''''
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)

                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dtxTable As New clsDtxContacts

                    ' Fill opens and closes scConnection only if it was closed on entry.
                    adpTable.Fill(dtxTable)

                    Return dtxTable

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try


    End Function

    ''' <summary>
    '''     Retrieves a <see cref="clsDtxContacts"/> with 
    '''     rows from table xContacts filtered on the 
    '''     supplied SQL SELECT statement WHERE parameters
    '''     using the LIKE comparison operator when strings
    '''     are compared.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts


        Try

            ' A name with "@" must match a known column; names without "@" are caught by the loop
            ' below.
            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' Only a value of type String gets LIKE. A SqlString, Char or DBNull value falls
                ' through to "=". The caller puts any % or _ wildcards in the value itself: "Sm%"
                ' on @ContactLastName matches names starting with "Sm". A value without wildcards
                ' gives an exact-text match.
                If TypeOf sp.Value Is String Then

                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] LIKE " & sp.ParameterName)
                Else

                    ' Numbers, Booleans and other non-String values are compared with "=".
                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] = " & sp.ParameterName)
                End If
            Next

            ' With no parameters, every row is returned.
            If lstParamArray.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If


            ''''''
            '''''' Retrieve the records
            ''''''
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)

                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dtxTable As New clsDtxContacts

                    ' Fill opens and closes scConnection only if it was closed on entry.
                    adpTable.Fill(dtxTable)

                    Return dtxTable

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try


    End Function

    ''' <summary>
    '''     Retrieves a <see cref="clsDtxContacts"/> with 
    '''     rows from table xContacts filtered on the 
    '''     supplied SQL SELECT statement WHERE parameters
    '''     using the LIKE comparison operator when strings
    '''     are compared ordering by the supplied column(s).
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtxContacts


        Try

            ' The rebuilt sort list contains only known column names and ASC/DESC. It runs before
            ' the parameter check, so sort errors are reported first.
            strOrderBy = FormatOrderBy(strOrderBy)
            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' LIKE is used only for String values, and wildcards come from the value. For
                ' example, "%son" on @ContactLastName matches names ending in "son".
                If TypeOf sp.Value Is String Then

                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] LIKE " & sp.ParameterName)
                Else

                    ' Non-String values, including DBNull.Value, are compared with "=".
                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] = " & sp.ParameterName)
                End If
            Next

            If lstParamArray.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If


            ''''' Append the Order By clause
            strSQL &= " ORDER BY " & strOrderBy


            ''''''
            '''''' Retrieve the records
            ''''''
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)

                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dtxTable As New clsDtxContacts

                    ' Fill opens and closes scConnection only if it was closed on entry.
                    adpTable.Fill(dtxTable)

                    Return dtxTable

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try


    End Function


    ''' <summary>
    ''' Filters on ContactID only. An ID with no row yields an empty table, not an error.
    ''' </summary>
    Friend Shared Function _
    GetDataTable(ByVal scConnection As SqlConnection, _
                 ByVal lngContactID As Long) As clsDtxContacts

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' <summary>
        '''     Retrieves the single row from table
        '''     <c>xContacts</c> for processing.
        ''' </summary>
        ''' <param name="scConnection">
        '''     <see cref="SqlConnection"/> to the 
        '''     CyrofenInventoryManager database. The caller is
        '''     responsible for opening and closing the connection.
        ''' </param>
        ''' <returns>
        '''     <see cref="clsDtxContacts"/>.
        ''' </returns>
        '''
        ''' <remarks>
        '''     If a row matching the primary key is not 
        '''     found, an empty <see cref="clsDtxContacts"/> is returned.
        ''' </remarks>
        '''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        Try

            Dim strSQL As String

            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts] " & _
                     "WHERE [ContactID] = @ContactID"

            ' The ID is passed as a parameter, never concatenated into the SQL.
            Using cmdSelect As New SqlCommand(strSQL, scConnection)

                ' AddWithValue with a Long infers a bigint parameter.
                With cmdSelect
                    ''''' @ContactID
                    .Parameters.AddWithValue("@ContactID", lngContactID)
                End With


                Using adpTable As New SqlDataAdapter(cmdSelect)

                    ' The typed table's column names must match the SELECT list for Fill to load
                    ' them into its typed columns.
                    Dim dtxTable As New clsDtxContacts


                    ''''' Get the record.
                    adpTable.Fill(dtxTable)

                    ''''' Return the data table.
                    Return dtxTable


                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try

    End Function


    Friend Shared Function GetDataTableSort( _
                                      ByVal strOrderBy As String, _
                                      ByVal scConnection As SqlConnection, _
                                      ByVal lngContactID As Long) As clsDtxContacts

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' <summary>
        '''     Retrieves the single row from table
        '''     <c>xContacts</c> for processing. The argument
        '''     <paramref name="strOrderBy"/> is used to specify 
        '''     the sort order(s).
        ''' </summary>
        ''' <param name="scConnection">
        '''     <see cref="SqlConnection"/> to the 
        '''     CyrofenInventoryManager database. The caller is
        '''     responsible for opening and closing the connection.
        ''' </param>
        ''' <returns>
        '''     <see cref="clsDtxContacts"/>.
        ''' </returns>
        '''
        ''' <remarks>
        '''     If a row matching the primary key is not 
        '''     found, an empty <see cref="clsDtxContacts"/> is returned.
        ''' </remarks>
        '''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        Try

            Dim strSQL As String

            ' FormatOrderBy is called while the string is built, inside the Try. A bad or Nothing
            ' sort list is reported as an ApplicationException before any command is created.
            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts] " & _
                     "WHERE [ContactID] = @ContactID" & _
                     " ORDER BY " & FormatOrderBy(strOrderBy)

            Using cmdSelect As New SqlCommand(strSQL, scConnection)

                With cmdSelect
                    ''''' @ContactID
                    .Parameters.AddWithValue("@ContactID", lngContactID)
                End With


                ' An ID with no row yields an empty table.
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dtxTable As New clsDtxContacts


                    ''''' Get the record.
                    adpTable.Fill(dtxTable)

                    ''''' Return the data table.
                    Return dtxTable


                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' <summary>
    '''     Retrieves the entire table <c>xContacts</c> using 
    '''     the specified connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to use for the
    '''     <see cref="SqlCommand"/>.
    ''' </param>
    ''' <returns>
    '''     <see cref="clsDsxContacts"/>
    ''' </returns>
    '''
    ''' <remarks>
    '''     This method retrieves all rows from table
    '''     <c>xContacts</c> and should not be
    '''     used without a very good reason.
    ''' </remarks>
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
    ByVal scConnection As SqlConnection) As clsDsxContacts


        Try

            Dim strSQL As String


            ' No WHERE clause: every row in xContacts is read into memory.
            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Retrieve the records
            '''''
            Using cmdSelect As New SqlCommand(strSQL, scConnection)

                ''
                '' Create the adapter and fill the dataset
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dsxTable As New clsDsxContacts

                    ' The table name makes Fill load the rows into the data set's xContacts table.
                    ' Without it, Fill would add a separate table named "Table".
                    adpTable.Fill(dsxTable, "xContacts")

                    Return dsxTable

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try


    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' <summary>
    '''     Retrieves the entire table <c>xContacts</c> 
    '''     ordering the rows by the column(s) specified
    '''     in the argument 
    '''     <paramref name="strOrderBy"/> using the
    '''     specified connection.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''     A comma-delimited list of column name(s) in the 
    '''     table <c>xContacts</c> on which the 
    '''     retrieved records are to be sorted.
    ''' </param>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to use for the
    '''     <see cref="SqlCommand"/>.
    ''' </param>
    ''' <returns>
    '''     <see cref="clsDsxContacts"/>
    ''' </returns>
    '''
    ''' <remarks>
    '''     This method retrieves all rows from table
    '''     <c>xContacts</c> and should not be
    '''     used without a very good reason.
    ''' </remarks>
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection) As clsDsxContacts


        Try

            Dim strSQL As String

            ' The sort list is rebuilt from known column names before it reaches the SQL. Every
            ' row is still read.
            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]" & _
                     " ORDER BY " & FormatOrderBy(strOrderBy)


            '''''
            ''''' Retrieve the records
            '''''
            Using cmdSelect As New SqlCommand(strSQL, scConnection)

                ''
                '' Create the adapter and fill the dataset
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dsxTable As New clsDsxContacts

                    ' The rows go into the data set's own xContacts table, not a new "Table".
                    adpTable.Fill(dsxTable, "xContacts")

                    Return dsxTable

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try


    End Function



    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' <summary>
    '''     Retrieves a <see cref="DataSet"/> containing
    '''     the xContacts table filtered on the SQL
    '''     SELECT statements WHERE clause.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to use for the
    '''     <see cref="SqlCommand"/>.
    ''' </param>
    ''' <param name="aspParams">
    '''     Array of <see cref="SqlParameter"/> objects used to
    '''     selectivly choose the records to retrieve in the 
    '''     <see cref="DataSet"/>. The names of the 
    '''     <see cref="SqlParameter"/> objects must match exactly
    '''     and begin with a @. The names of the columns for the 
    '''     filter are the ParameterName with the @ character trimmed
    '''     from the leading position. Each <see cref="SqlParameter" /> 
    '''     is linked to its column in the filter with "="
    '''     comparision in a SQL SELECT statement that is combined 
    '''     with the logical "AND". Multiple <see cref="SqlParameter"/> 
    '''     columns are appended to the SQL SELECT statement with the
    '''     logical "AND" operator.
    ''' </param>
    ''' <returns>
    '''     <see cref="clsDsxContacts"/>
    ''' </returns>
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        Try

            ' A name with "@" must match a known column; names without "@" are caught by the loop
            ' below.
            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' One equality predicate per parameter, joined with AND below. A DBNull.Value
                ' matches no row.
                lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                  "] = " & sp.ParameterName)
            Next

            ' With no parameters, every row is returned.
            If lstParamArray.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If


            ''''' Retrieve the records
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)


                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dsxDataSet As New clsDsxContacts

                    ' The rows go into the data set's xContacts table. Fill opens and closes
                    ' scConnection only if it was closed on entry.
                    adpTable.Fill(dsxDataSet, "xContacts")

                    Return dsxDataSet

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' <summary>
    '''     Retrieves a <see cref="DataSet"/> containing
    '''     the xContacts table filtered on the SQL
    '''     SELECT statements WHERE clause and ordered
    '''     by the column(s) supplied as the <paramref name="strOrderBy"/>
    '''     argument.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''     A comma-delimited list of column name(s). The returned 
    '''     <see cref="DataSet"/> is sorted by using these column names
    '''     as the SQL SELECT statement's ORDER BY parameters.
    ''' </param>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to use for the
    '''     <see cref="SqlCommand"/>.
    ''' </param>
    ''' <param name="aspParams">
    '''     Array of <see cref="SqlParameter"/> objects used to
    '''     selectivly choose the records to retrieve in the 
    '''     <see cref="DataSet"/>. The names of the 
    '''     <see cref="SqlParameter"/> objects must match exactly
    '''     and begin with a @. The names of the columns for the 
    '''     filter are the ParameterName with the @ character trimmed
    '''     from the leading position. Each <see cref="SqlParameter" /> 
    '''     is linked to its column in the filter with "="
    '''     comparision in a SQL SELECT statement that is combined 
    '''     with the logical "AND". Multiple <see cref="SqlParameter"/> 
    '''     columns are appended to the SQL SELECT statement with the
    '''     logical "AND" operator.
    ''' </param>
    ''' <returns>
    '''     <see cref="clsDsxContacts"/>
    ''' </returns>
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        Try

            ' The sort list is validated before the parameters, so sort errors are reported first.
            strOrderBy = FormatOrderBy(strOrderBy)
            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                  "] = " & sp.ParameterName)
            Next

            If lstParamArray.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If


            ''''' Append the Order By clause
            strSQL &= " ORDER BY " & strOrderBy


            ''''' Retrieve the records
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)

                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dsxDataSet As New clsDsxContacts

                    ' The rows go into the data set's xContacts table, not a new "Table".
                    adpTable.Fill(dsxDataSet, "xContacts")

                    Return dsxDataSet

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    '''     Retrieves a <see cref="DataSet"/> containing
    '''     the xContacts table filtered on the SQL
    '''     SELECT statements WHERE clause using the LIKE
    '''     comparison operator when comparing strings.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        Try

            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' Only a value of type String gets LIKE, with wildcards taken from the value.
                ' Every other type, including DBNull.Value, gets "=".
                If TypeOf sp.Value Is String Then

                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] LIKE " & sp.ParameterName)
                Else

                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] = " & sp.ParameterName)
                End If
            Next

            If lstParamArray.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If


            ''''' Retrieve the records
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)


                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dsxDataSet As New clsDsxContacts

                    ' The rows go into the data set's xContacts table.
                    adpTable.Fill(dsxDataSet, "xContacts")

                    Return dsxDataSet

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    '''     Retrieves a <see cref="DataSet"/> containing
    '''     the xContacts table filtered on the SQL
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        Try

            ' The sort list is validated before the parameters, so sort errors are reported first.
            strOrderBy = FormatOrderBy(strOrderBy)
            CheckParameterNames(aspParams)

            Dim strSQL As String
            Dim lstParamArray As New List(Of String)


            strSQL = "SELECT " & _
                        "[ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] " & _
                     "FROM [xContacts]"


            '''''
            ''''' Validate the paramters and build the 
            ''''' SELECT SQL statement's WHERE clause.
            '''''
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' String values get LIKE and all other values get "=". For example, "A%" on
                ' @ContactCode matches codes starting with "A".
                If TypeOf sp.Value Is String Then

                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] LIKE " & sp.ParameterName)
                Else

                    lstParamArray.Add("[" & sp.ParameterName.Trim("@"c) & _
                                      "] = " & sp.ParameterName)
                End If
            Next

            If lstParamArray.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParamArray.ToArray, " AND ")
            End If


            ''''' Append the Order By clause
            strSQL &= " ORDER BY " & strOrderBy


            ''''' Retrieve the records
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ''
                '' Add the parameters to the adapter's select command object
                ''
                cmdSelect.Parameters.AddRange(aspParams)


                ''
                '' Create the adapter and fill the dataset 
                ''
                Using adpTable As New SqlDataAdapter(cmdSelect)

                    Dim dsxDataSet As New clsDsxContacts

                    ' The rows go into the data set's xContacts table.
                    adpTable.Fill(dsxDataSet, "xContacts")

                    Return dsxDataSet

                End Using

            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """xContacts"": " & _
                                           ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns the canonical spelling of a column name, ignoring case. For example,
    ''' "contactlastname" gives "ContactLastName". Any other name, including an empty one, throws.
    ''' </summary>
    Private Shared Function GetColumnName(ByVal strName As String) As String

        ' This list must stay in step with the SELECT column lists above. A column listed there
        ' but not here cannot be filtered or sorted on.
        Dim astrColumns() As String = {"ContactID", "ContactCode", "ContactPosition", "ContactFirstName", "ContactLastName", "ContactInitials", "ContactPhone1", "ContactPhone2", "ContactMobile", "ContactFax", "ContactEmail", "ContactNote", "ContactIsActive", "SalutationID", "CompanyID", "DepartmentID", "ContactPicture"}

        For Each strColumn As String In astrColumns
            ' Ordinal comparison, so the match does not depend on the current culture.
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then
                Return strColumn
            End If
        Next

        Throw New ApplicationException("Unknown column in table ""xContacts"": " & strName)

    End Function

    ''' <summary>
    ''' Checks only the column part of each name that starts with "@". Names without "@" are left
    ''' for the callers' loops to reject.
    ''' </summary>
    Private Shared Sub CheckParameterNames(ByVal aspParams() As SqlParameter)

        For Each sp As SqlParameter In aspParams
            If sp.ParameterName.StartsWith("@") Then
                ' Substring(1) removes exactly one "@". "@@ContactID" is checked as "@ContactID"
                ' and throws, which keeps the later Trim("@"c) from accepting it. The returned
                ' name is not needed; only the throw matters.
                GetColumnName(sp.ParameterName.Substring(1))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds a comma-separated sort list from known columns and ASC/DESC only. For example, "
    ''' contactlastname desc,[ContactFirstName]" gives "[ContactLastName] DESC, [ContactFirstName]".
    ''' </summary>
    Private Shared Function FormatOrderBy(ByVal strOrderBy As String) As String

        Dim lstOrderBy As New List(Of String)

        ' An empty string, or a leading, trailing or doubled comma, yields an empty item that
        ' throws below. Nothing throws a NullReferenceException here.
        For Each strItem As String In strOrderBy.Split(","c)

            ' Spaces, tabs and line breaks all separate the column from its direction. Runs of
            ' them count as one.
            Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                      StringSplitOptions.RemoveEmptyEntries)

            ' One token is a column; two tokens are a column and a direction. A third token, as in
            ' "ContactID DESC X", is rejected.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid ORDER BY item: " & strItem)
            End If

            ' Brackets are stripped from the ends and put back around the canonical name. Only a
            ' listed column name reaches the SQL, whatever the caller wrote.
            Dim strColumn As String = "[" & GetColumnName(astrParts(0).TrimStart("["c).TrimEnd("]"c)) & "]"

            ' With no direction given, the item is left for SQL Server's default ascending order.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strColumn &= " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strColumn &= " DESC"
                Else
                    Throw New ApplicationException("Invalid ORDER BY item: " & strItem)
                End If
            End If

            lstOrderBy.Add(strColumn)
        Next

        ' Items keep the caller's order, since the first column is the primary sort key.
        Return Join(lstOrderBy.ToArray, ", ")

    End Function

End Class
