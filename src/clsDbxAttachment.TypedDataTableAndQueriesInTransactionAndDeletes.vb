Option Explicit On
Option Strict On

''' <summary>
''' A class which provides functionality to manipulate data in the xAttachment table.
''' </summary>
Partial Friend NotInheritable Class clsDbxAttachment

    Partial Friend Class clsDtxAttachment
        Inherits TypedTableBase(Of clsDrxAttachment)

        ''' <summary>
        ''' One field per column named in the SELECT lists below.
        ''' </summary>
        Private m_dcAttachmentID As DataColumn
        Private m_dcAttachmentFileName As DataColumn
        Private m_dcAttachmentTypeID As DataColumn
        Private m_dcContactID As DataColumn

        'Typed events
        Public Event xAttachmentRowChanging As xAttachmentRowChangeEventHandler
        Public Event xAttachmentRowChanged As xAttachmentRowChangeEventHandler
        Public Event xAttachmentRowDeleting As xAttachmentRowChangeEventHandler
        Public Event xAttachmentRowDeleted As xAttachmentRowChangeEventHandler

    End Class 'clsDtxAttachment

    ''' <summary>
    ''' Checks that an ORDER BY clause only names columns of the "xAttachment" table,
    ''' each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">A String specifying how to sort the returned records in SQL syntax.</param>
    ''' <returns>The checked ORDER BY clause.</returns>
    ''' <exception cref="ApplicationException">Thrown when the clause names anything else.</exception>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' These must stay in step with the columns the SELECT statements in this class read. A
        ' column left out here can never be sorted on.
        Dim astrColumns() As String = {"AttachmentID", "AttachmentFileName", "AttachmentTypeID", "ContactID"}

        ' Each comma-separated part is checked on its own, and one bad part rejects the whole
        ' clause. An empty clause, or one with a trailing comma such as "ContactID,", leaves a
        ' part with no words and is refused, so the Sort functions cannot be called with a blank
        ' sort order.
        For Each strPart As String In Split(strOrderBy, ",")
            Dim astrWords() As String = strPart.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

            ' A part must be one or two words. The first is a listed column, with or without
            ' square brackets, compared without regard to case. The optional second word is ASC or
            ' DESC in any case. For example "[ContactID] desc, AttachmentFileName" passes, while
            ' "ContactID DESC NULLS", "Name" or "ContactID;" raise the exception.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 _
                OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) _
                OrElse (astrWords.Length = 2 AndAlso Not (astrWords(1).ToUpper() = "ASC" OrElse astrWords(1).ToUpper() = "DESC")) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next 'strPart

        ' The clause is returned exactly as given, so the text appended to the SQL is the text
        ' that was checked, including the caller's spacing and brackets.
        Return strOrderBy
    End Function 'CheckOrderBy

    ''' <summary>
    ''' Gets the records matching an AttachmentID from the "xAttachment" table in the database and returns them
    ''' in an instance of clsDtxAttachment.
    ''' </summary>
    ''' <returns>An instance of clsDtxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal lngAttachmentID As Long) _
        As clsDtxAttachment

        ' The ID is passed as a parameter, never joined into the SQL text. AddWithValue with a
        ' Long sends it as bigint.
        Const SQL_SELECT As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] " & _
            "WHERE [AttachmentID] = @AttachmentID"

        ' The ThreadAbortException handler has to stay ahead of the general one so that an abort
        ' passes up unchanged. Every other error is rethrown as ApplicationException, with the
        ' original kept as InnerException.
        Try
            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(SQL_SELECT, scConnection, stTransaction)

                ' Add parameters
                cmdSelect.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dtData As New clsDtxAttachment
                    ' The rows go into a new clsDtxAttachment, and Fill matches result columns to
                    ' its columns by name. The bracketed names in the SELECT have to match the
                    ' table's column names, or the values land in extra columns.
                    daData.Fill(dtData)

                    '** Return new table
                    Return dtData
                End Using 'daData
            End Using 'cmdSelect
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataTable: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataTable

    ''' <summary>
    ''' Gets the records matching an AttachmentID from the "xAttachment" table in the database and returns them
    ''' in an instance of clsDtxAttachment.
    ''' </summary>
    ''' <param name="strOrderBy">A String specifying how to sort the returned records in SQL syntax.</param>
    ''' <returns>An instance of clsDtxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal lngAttachmentID As Long) _
        As clsDtxAttachment

        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] " & _
            "WHERE [AttachmentID] = @AttachmentID ORDER BY " & CheckOrderBy(strOrderBy)

        Try
            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                ' Add parameters
                cmdSelect.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dtData As New clsDtxAttachment
                    daData.Fill(dtData)

                    '** Return new table
                    Return dtData
                End Using 'daData
            End Using 'cmdSelect
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataTable: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataTableSort

    ''' <summary>
    ''' Gets all of the records from the "xAttachment" table in the database and returns them
    ''' in an instance of clsDsxAttachment.
    ''' </summary>
    ''' <returns>An instance of clsDsxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetDataSet( _
       ByVal scConnection As SqlClient.SqlConnection, _
       ByVal stTransaction As SqlClient.SqlTransaction) _
        As clsDsxAttachment

        ' With no ORDER BY, SQL Server returns the rows in no guaranteed order. Callers that need
        ' an order use GetDataSetSort.
        Const SQL_SELECT As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        Try
            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(SQL_SELECT, scConnection, stTransaction)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    ' Fill puts the rows in the dataset's table with this name and adds a new
                    ' table when none has it. This name therefore decides which table the caller
                    ' finds the rows in.
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataSet: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataSet

    ''' <summary>
    ''' Gets all of the records from the "xAttachment" table in the database and returns them
    ''' in an instance of clsDsxAttachment.
    ''' </summary>
    ''' <param name="scConnection">The SqlDConnection that the function should use to access the database.  This
    ''' connection must be opened before calling this function.</param>
    ''' <param name="strOrderBy">A String specifying how to sort the returned records in SQL syntax.</param>
    ''' <returns>An instance of clsDsxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction) _
        As clsDsxAttachment

        ' As in GetDataTableSort, the sort check runs outside the Try, so its exception is not
        ' wrapped.
        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] " & _
            "ORDER BY " & CheckOrderBy(strOrderBy)

        Try
            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataSet: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataSetSort

    ''' <summary>
    ''' Gets a set of records from the "xAttachment" table in the database and returns them in an
    ''' instance of clsDsxAttachment.  Values passed in the parameter array of SqlParameter
    ''' will be added to the WHERE clause of the SELECT statement.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters used when assembling the SELECT
    ''' statement.  Each SqlParameter value passed in will be used to match the records
    ''' retrieved from the table satisfying the search criteria specified in the SqlParameters.</param>
    ''' <returns>An instance of clsDsxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetDataSet( _
       ByVal scConnection As SqlClient.SqlConnection, _
       ByVal stTransaction As SqlClient.SqlTransaction, _
       ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsxAttachment

        '** Create the initial WHERE clause
        Dim strWhereParts As New List(Of String)

        '** Create the SELECT statement
        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        ' The caller's SqlParameter objects are added to this command as they are. A SqlParameter
        ' can belong to only one parameter collection at a time, so each call needs fresh
        ' parameter objects. Passing ones already held by another command throws, and that is
        ' reported as a retrieval error.
        Try
            '** Add all fields in SqlParameters to the WHERE clause
            For Each spParam As SqlClient.SqlParameter In aspParams

                ' The name serves both as the SQL variable, which needs the "@", and, once
                ' stripped, as the column name. A name without it is refused before any SQL is
                ' built.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The parameter name, less its "@", is used as the column name in square brackets,
                ' so names must match the xAttachment columns. For example a parameter named
                ' "@ContactID" adds "[ContactID] = @ContactID". Trim removes every "@" at either
                ' end of the name, not only the first.
                strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next 'spParam

            ' With no parameters the WHERE clause is left out and every row of the table is
            ' returned. Several parameters are joined with AND, so a row must match all of them. A
            ' DBNull value gives "= NULL", which matches no rows under SQL Server's default
            ' ANSI_NULLS setting.
            If strWhereParts.Count > 0 Then strSQLSelect &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")

            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                ' Load params into command object
                cmdSelect.Parameters.AddRange(aspParams)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataSet: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataSet

    ''' <summary>
    ''' Gets a set of records from the "xAttachment" table in the database and returns them in an
    ''' instance of clsDsxAttachment.  Values passed in the parameter array of SqlParameter
    ''' will be added to the WHERE clause of the SELECT statement.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters used when assembling the SELECT
    ''' statement.  Each SqlParameter value passed in will be used to match the records
    ''' retrieved from the table satisfying the search criteria specified in the SqlParameters.</param>
    ''' <param name="strOrderBy">A String specifying how to sort the returned records in SQL syntax.</param>
    ''' <returns>An instance of clsDsxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsxAttachment

        '** Create the initial WHERE clause
        Dim strWhereParts As New List(Of String)

        '** Create the SELECT statement
        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        Try
            '** Add all fields in SqlParameters to the WHERE clause
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next 'spParam

            If strWhereParts.Count > 0 Then strSQLSelect &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")

            ' Here the check runs inside the Try. An invalid sort order comes back wrapped in the
            ' ApplicationException below, with CheckOrderBy's message after the prefix and its
            ' exception kept as InnerException. The ORDER BY has to follow the WHERE clause built
            ' above.
            strSQLSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                ' Load params into command object
                cmdSelect.Parameters.AddRange(aspParams)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataSet: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataSetSort

    ''' <summary>
    ''' Gets a set of records from the "xAttachment" table in the database and returns them in an
    ''' instance of clsDsxAttachment.  Values passed in the parameter array of SqlParameter
    ''' will be added to the WHERE clause of the SELECT statement.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters used when assembling the SELECT
    ''' statement.  Each SqlParameter value passed in will be used to match the records
    ''' retrieved from the table satisfying the search criteria specified in the SqlParameters.</param>
    ''' <returns>An instance of clsDsxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    ''' <remarks>This function should only be used when String values are included in the aspParams SqlParameter
    ''' parameter and wildcard matching against those values is desired.  Any numeric, date, or other
    ''' non-String values will use exact matching.</remarks>
    Friend Shared Function GetDataSetLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsxAttachment

        '** Create the initial WHERE clause
        Dim strWhereParts As New List(Of String)

        '** Create the SELECT statement
        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        Try
            '** Add all string fields in SqlParameters to the WHERE clause with a LIKE operator
            '** and exact fields with an = operator
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Only values of type String get LIKE, so the caller supplies any wildcards, such
                ' as "%.pdf" for AttachmentFileName. Nothing, DBNull and every non-string type
                ' fall to the exact "=" branch below.
                If TypeOf spParam.Value Is String Then
                    strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next 'spParam

            If strWhereParts.Count > 0 Then strSQLSelect &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")

            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                ' Load params into command object
                cmdSelect.Parameters.AddRange(aspParams)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataSet: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataSetLike

    ''' <summary>
    ''' Gets a set of records from the "xAttachment" table in the database and returns them in an
    ''' instance of clsDsxAttachment.  Values passed in the parameter array of SqlParameter
    ''' will be added to the WHERE clause of the SELECT statement.
    ''' </summary>
    ''' <param name="strOrderBy">A String specifying how to sort the returned records in SQL syntax.</param>
    ''' <param name="aspParams">An array of SqlParameters used when assembling the SELECT
    ''' statement.  Each SqlParameter value passed in will be used to match the records
    ''' retrieved from the table satisfying the search criteria specified in the SqlParameters.</param>
    ''' <returns>An instance of clsDsxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    ''' <remarks>This function should only be used when String values are included in the aspParams SqlParameter
    ''' parameter and wildcard matching against those values is desired.  Any numeric, date, or other
    ''' non-String values will use exact matching.</remarks>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsxAttachment

        '** Create the initial WHERE clause
        Dim strWhereParts As New List(Of String)

        '** Create the SELECT statement
        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        Try
            '** Add all string fields in SqlParameters to the WHERE clause with a LIKE operator
            '** and exact fields with an = operator
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same split as in GetDataSetLike: String values get LIKE with the caller's
                ' wildcards, and all other values get "=".
                If TypeOf spParam.Value Is String Then
                    strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next 'spParam

            If strWhereParts.Count > 0 Then strSQLSelect &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")

            ' The sort check sits inside the Try, as in GetDataSetSort, so a bad sort order is
            ' reported wrapped.
            strSQLSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                ' Load params into command object
                cmdSelect.Parameters.AddRange(aspParams)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataSet: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataSetLikeSort

    ''' <summary>
    ''' Gets the records matching an AttachmentID from the "xAttachment" table in the database and returns them
    ''' in an instance of clsDsxAttachment.
    ''' </summary>
    ''' <returns>An instance of clsDsxAttachment containing the data retrieved from the "xAttachment" table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal lngAttachmentID As Long) _
        As clsDsxAttachment

        Const SQL_SELECT As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] " & _
            "WHERE [AttachmentID] = @AttachmentID"

        ' This returns the same rows as GetRecord with an ID. Only the prefix of the error message
        ' differs.
        Try
            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(SQL_SELECT, scConnection, stTransaction)


                ' Add parameters
                cmdSelect.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetDataSet: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetDataSet

    ''' <summary>
    ''' Gets a single record from the "xAttachment" table in the database.
    ''' </summary>
    ''' <param name="lngAttachmentID">A Long containing the AttachmentID to lookup in the xAttachment table.</param>
    ''' <returns>A clsDsxAttachment containing the record retrieved from the xAttachment table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal lngAttachmentID As Long) _
        As clsDsxAttachment

        Const SQL_SELECT As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] " & _
            "WHERE [AttachmentID] = @AttachmentID"

        ' Every row matching the ID is returned in the dataset. Nothing here checks that there is
        ' exactly one, and an unknown ID gives an empty table, not an error.
        Try
            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(SQL_SELECT, scConnection, stTransaction)

                ' Add parameters
                cmdSelect.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetRecord: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetRecord

    ''' <summary>
    ''' Gets a single record from the "xAttachment" table in the database.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters used when assembling the SELECT
    ''' statement.  Each SqlParameter value passed in will be used to match the records
    ''' retrieved from the table satisfying the search criteria specified in the SqlParameters.</param>
    ''' <returns>A clsDsxAttachment containing the record retrieved from the xAttachment table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsxAttachment

        '** Create the initial WHERE clause
        Dim strWhereParts As New List(Of String)

        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        ' The same holds for the parameter form. All rows matching every parameter are returned,
        ' zero rows is not an error, and with no parameters the whole table comes back.
        Try
            '** Add all fields in SqlParameters to the WHERE clause
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next 'spParam

            If strWhereParts.Count > 0 Then strSQLSelect &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")

            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                ' Load params into command object
                cmdSelect.Parameters.AddRange(aspParams)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetRecord: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetRecord

    ''' <summary>
    ''' Gets a single record from the "xAttachment" table in the database.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters used when assembling the SELECT
    ''' statement.  Each SqlParameter value passed in will be used to match the records
    ''' retrieved from the table satisfying the search criteria specified in the SqlParameters.</param>
    ''' <returns>A clsDsxAttachment containing the record retrieved from the xAttachment table.</returns>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Shared Function GetRecordLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsxAttachment

        '** Create the initial WHERE clause
        Dim strWhereParts As New List(Of String)

        Dim strSQLSelect As String = "SELECT " & _
            "[AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        Try
            '** Add all string fields in SqlParameters to the WHERE clause with a LIKE operator
            '** and exact fields with an = operator
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values get LIKE and all others "=", as in GetDataSetLike. A string value
                ' with wildcards can match many rows here.
                If TypeOf spParam.Value Is String Then
                    strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next 'spParam

            If strWhereParts.Count > 0 Then strSQLSelect &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")

            '** Create the Select command, passing it the SQL string and connection
            Using cmdSelect As New SqlClient.SqlCommand(strSQLSelect, scConnection, stTransaction)

                ' Load params into command object
                cmdSelect.Parameters.AddRange(aspParams)

                '** Create a DataAdapter to retrieve the data
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    '** Fill new table via the DataAdapter
                    Dim dsData As New clsDsxAttachment
                    daData.Fill(dsData, "xAttachment")

                    '** Return new table
                    Return dsData
                End Using 'daData
            End Using 'cmdSelect

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.GetRecord: " & _
                "Error retrieving data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Function 'GetRecordLike

    ''' <summary>
    ''' Deletes a single record from the "xAttachment" table in the database.  This function opens its
    ''' own connection to the database.
    ''' </summary>
    ''' <param name="lngAttachmentID">A Long containing the AttachmentID to delete from the xAttachment table.</param>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Overloads Shared Sub Delete( _
        ByVal lngAttachmentID As Long)

        ' The count of affected rows from ExecuteNonQuery is ignored, so deleting an ID that is
        ' not there completes without error.
        Const SQL_DELETE As String = "DELETE FROM [xAttachment] " & _
            "WHERE [AttachmentID] = @AttachmentID"

        ' This overload opens a new connection from ApplicationVariables.gConnectionString. The
        ' delete runs outside any transaction the caller holds and is committed on its own.
        Try
            '** Create and open new connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The Using block closes and releases the connection even when the command fails.
                scConnection.Open()

                '** Create Delete command
                Using cmdDelete As New SqlClient.SqlCommand(SQL_DELETE, scConnection)

                    ' Add Parameters
                    cmdDelete.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                    ' Execute the DELETE command
                    cmdDelete.ExecuteNonQuery()
                End Using 'cmdDelete

                scConnection.Close()
            End Using 'scConnection

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.Delete: " & _
                "Error deleting data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Sub 'Delete

    ''' <summary>
    ''' Deletes a single record from the "xAttachment" table in the database.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection to use when accessing the database.</param>
    ''' <param name="lngAttachmentID">A Long containing the AttachmentID to delete from the xAttachment table.</param>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Overloads Shared Sub Delete( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal lngAttachmentID As Long)

        Const SQL_DELETE As String = "DELETE FROM [xAttachment] " & _
            "WHERE [AttachmentID] = @AttachmentID"

        ' This overload gives the command no transaction. On a connection with a pending local
        ' transaction, ADO.NET refuses to run such a command, so callers inside a transaction must
        ' use the overload that takes stTransaction. The connection must already be open for
        ' ExecuteNonQuery.
        Try
            '** Create Delete command
            Using cmdDelete As New SqlClient.SqlCommand(SQL_DELETE, scConnection)

                ' Add Parameters
                cmdDelete.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                ' Execute the DELETE command
                cmdDelete.ExecuteNonQuery()
            End Using 'cmdDelete

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.Delete: " & _
                "Error deleting data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Sub 'Delete

    ''' <summary>
    ''' Deletes a single record from the "xAttachment" table in the database.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection to use when accessing the database.</param>
    ''' <param name="stTransaction">The SqlClient.SqlTransaction to include the command in.</param>
    ''' <param name="lngAttachmentID">A Long containing the AttachmentID to delete from the xAttachment table.</param>
    ''' <exception cref="ApplicationException">Thrown when a data access error occurs.</exception>
    Friend Overloads Shared Sub Delete( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal lngAttachmentID As Long)

        Const SQL_DELETE As String = "DELETE FROM [xAttachment] " & _
            "WHERE [AttachmentID] = @AttachmentID"

        ' With stTransaction the delete becomes part of the caller's transaction and is undone if
        ' that transaction is rolled back.
        Try
            '** Create Delete command
            Using cmdDelete As New SqlClient.SqlCommand(SQL_DELETE, scConnection, stTransaction)

                ' Add Parameters
                cmdDelete.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)

                ' Execute the DELETE command
                cmdDelete.ExecuteNonQuery()
            End Using 'cmdDelete

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore this error since our Form_Load is causing a redirect
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbxAttachment.Delete: " & _
                "Error deleting data from table ""xAttachment"": " & exError.Message, exError)
        End Try
    End Sub 'Delete

End Class 'clsDbxAttachment
