Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobItem

    ' ***********************************************************************************
    ' Routine:  ValidateOrderBy()
    ' 
    ' Description:  This routine will make sure the passed sort expression only holds 
    ' column names with an optional ASC or DESC.
    ' ***********************************************************************************
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' The sort text is pasted into the SQL, because ORDER BY cannot take a column name as a
        ' parameter. Only names with an optional one-part prefix and optional brackets, each
        ' followed by an optional ASC or DESC, get through. For example "[JobID] DESC, ItemID"
        ' passes. "JobID)" and an empty string fail, since each term needs at least one word
        ' character.
        Const ORDER_BY_PATTERN As String = "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$"

        ' Nothing is tested first because Regex.IsMatch throws on a null input. Matching ignores
        ' case, so "asc" and "Desc" pass as well.
        If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, ORDER_BY_PATTERN, System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
        End If

        ' The text is returned unchanged, brackets and spacing included, so it goes into the SQL
        ' exactly as the caller wrote it.
        Return strOrderBy

    End Function

#Region "DATASET RETRIEVAL"
    ' ***********************************************************************************
    ' Routine:  GetDataSetSort()
    ' 
    ' Description:  This routine will return any records in the [iJobItem] table limited 
    ' by primary key.
    ' ***********************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal lngJobItemID As Int64) As clsDsiJobItem

        ' The command carries no transaction, so the query fails if scConnection has a pending
        ' local transaction. Use the overloads that take a SqlTransaction in that case. Fill opens
        ' scConnection if it is closed and closes it again afterwards, and it leaves an already
        ' open connection open.
        Dim strSQL As String

        Try

            ' CREATE SQL STATMENT
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" _
             & " WHERE [JobItemID] = @JobItemID ORDER BY " & ValidateOrderBy(strOrderBy)

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' ADD PARAMETER 
                scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    GetDataSetSort = New clsDsiJobItem

                    ' FILL DATASET
                    daAdapter.Fill(GetDataSetSort, "iJobItem")
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            ' The abort is rethrown unchanged, as in every routine here, so callers see a
            ' ThreadAbortException rather than the wrapped ApplicationException below.
            Throw

        Catch ex As Exception
            ' Every other failure, including a rejected sort expression or parameter name, is
            ' wrapped with a routine name and the table name. The original stays as InnerException
            ' and carries the real cause.
            Throw New System.ApplicationException("clsDbiJobItem.GetDataSet: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATASET RETRIEVAL
#End Region

#Region "COLLECTION RETRIEVAL"
    ' *************************************************************************************
    ' Function: GetRecord()
    ' 
    ' Description: This function will return a collection object containing all records 
    ' found in the [iJobItem] table by primary key.
    ' *************************************************************************************
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
    ByVal lngJobItemID As Int64) As clsDsiJobItem

        ' Same connection and transaction rule as GetDataSetSort. Fill loads rows into the data
        ' set's table named "iJobItem" and creates that table if the data set has none by that
        ' name.
        Dim strSQL As String

        Try
            ' CREATE SQL STATMENT
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" _
            & " WHERE [JobItemID] = @JobItemID"

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' ADD PARAMETER
                scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    GetRecord = New clsDsiJobItem

                    ' FILL DATASET
                    daAdapter.Fill(GetRecord, "iJobItem")
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetRecord: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' COLLECTION RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetRecord()
    ' 
    ' Description:  This function will return a collection object containing all records 
    ' that match the passed parameters.
    ' *************************************************************************************
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobItem

        ' The same SqlParameter objects are attached to the command after the text is built. Each
        ' may sit in only one command's parameter collection at a time, and passing one that is
        ' already attached elsewhere makes AddRange throw.
        Dim lstColumns As List(Of String)
        Dim prmDbParameter As SqlParameter
        Dim strSQL As String

        Try
            ' GET COLUMN NAMES FROM PASSED PARAMETER LIST
            lstColumns = New List(Of String)
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE SQL STATMENT
            For Each prmDbParameter In aspParams
                ' This check throws inside the Try, so the caller gets it wrapped in the "Error
                ' retrieving data" exception, with this text at the end of the message.
                If Not prmDbParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmDbParameter.ParameterName)
                Else
                    ' The parameter name doubles as the column name, so it must be "@" followed by
                    ' the exact column name. For example "@JobID" becomes "[JobID] = @JobID".
                    lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] = " & prmDbParameter.ParameterName)
                End If
            Next ' prmDbParameter

            ' APPEND LIST OF PASSED PARAMETERS TO WHERE CLAUSE
            If lstColumns.Count > 0 Then
                ' With no parameters there is no WHERE clause and every row in [iJobItem] comes
                ' back. Several parameters are joined with AND, so a row must match all of them.
                strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Join(lstColumns.ToArray, " AND ")
            End If

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' ADD PARAMETER 
                scCommand.Parameters.AddRange(aspParams)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    GetRecord = New clsDsiJobItem

                    ' FILL DATASET
                    daAdapter.Fill(GetRecord, "iJobItem")
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetRecord: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' COLLECTION RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetRecordLike()
    ' 
    ' Description:  This function will return a collection object containing all records 
    ' that match the passed parameters. Will use the LIKE search function; 
    ' therefore, the wildcard character (%) must be used in the passed parameter value.
    ' *************************************************************************************
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobItem

        Dim lstColumns As List(Of String)
        Dim prmDbParameter As SqlParameter
        Dim strSQL As String

        Try
            ' GET COLUMN NAMES FROM PASSED PARAMETER LIST
            lstColumns = New List(Of String)
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE SQL STATMENT
            For Each prmDbParameter In aspParams
                If Not prmDbParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmDbParameter.ParameterName)
                Else
                    ' Only String values get LIKE, and other types are compared with "=". A string
                    ' without "%" then behaves like an exact match, and "_" and "[" in the value
                    ' also act as LIKE wildcards.
                    If TypeOf prmDbParameter.Value Is String Then
                        lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] LIKE " & prmDbParameter.ParameterName)
                    Else
                        ' A DBNull value lands here, and "= NULL" matches no rows under SQL
                        ' Server's default ANSI_NULLS setting, so this cannot find empty columns.
                        lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] = " & prmDbParameter.ParameterName)
                    End If
                End If
            Next ' prmDbParameter

            ' APPEND LIST OF PASSED PARAMETERS TO WHERE CLAUSE
            If lstColumns.Count > 0 Then
                strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Join(lstColumns.ToArray, " AND ")
            End If

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' ADD PARAMETER 
                scCommand.Parameters.AddRange(aspParams)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    GetRecordLike = New clsDsiJobItem

                    ' FILL DATASET
                    daAdapter.Fill(GetRecordLike, "iJobItem")
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetRecord: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' COLLECTION RETRIEVAL
#End Region

#Region "DATA ROW RETRIEVAL"
    ' *************************************************************************************
    ' Function:  GetDataRow()
    ' 
    ' Description:  This function will return the first object found in the [iJobItem] table 
    ' in a the collection object.
    ' *************************************************************************************
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDriJobItem

        ' stTransaction may be Nothing only when scConnection has no open transaction. Otherwise
        ' it must be that connection's transaction, or the command fails.
        Dim strSQL As String

        ' Starting from Nothing means an empty result returns Nothing rather than throwing, so
        ' callers must check for it.
        GetDataRow = Nothing

        Try
            ' CREATE SQL STATMENT
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    Using dtiData As New clsDtiJobItem

                        ' FILL DATASET
                        daAdapter.Fill(dtiData)

                        ' RETRIEVE ROW
                        If dtiData.Rows.Count > 0 Then
                            ' This query has no ORDER BY, so the "first" row is whichever SQL
                            ' Server returns first, and it can differ between calls.
                            GetDataRow = DirectCast(dtiData.Rows(0), clsDriJobItem)
                        End If
                    End Using ' dtiData
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataRow: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA ROW RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetDataRow()
    ' 
    ' Description:  This function will return the first object found in the [iJobItem] table 
    ' that matches the passed parameters. 
    ' *************************************************************************************
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDriJobItem

        Dim lstColumns As List(Of String)
        Dim prmDbParameter As SqlParameter
        Dim strSQL As String

        GetDataRow = Nothing

        Try
            ' GET COLUMN NAMES FROM PASSED PARAMETER LIST
            lstColumns = New List(Of String)
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE SQL STATMENT
            For Each prmDbParameter In aspParams
                If Not prmDbParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmDbParameter.ParameterName)
                Else
                    lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] = " & prmDbParameter.ParameterName)
                End If
            Next ' prmDbParameter

            ' APPEND LIST OF PASSED PARAMETERS TO WHERE CLAUSE
            If lstColumns.Count > 0 Then
                strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Join(lstColumns.ToArray, " AND ")
            End If

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' ADD PARAMETER 
                scCommand.Parameters.AddRange(aspParams)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    Using dtiData As New clsDtiJobItem

                        ' FILL DATASET
                        daAdapter.Fill(dtiData)

                        ' RETRIEVE ROW
                        If dtiData.Rows.Count > 0 Then
                            ' Without an ORDER BY, the row returned when several rows match is not
                            ' fixed.
                            GetDataRow = DirectCast(dtiData.Rows(0), clsDriJobItem)
                        End If
                    End Using ' dtiData
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataRow: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA ROW RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetDataRowLike()
    ' 
    ' Description:  This function will return the first object found in the [iJobItem] table 
    ' that matches the passed parameters. Will use the LIKE search function; therefore, 
    ' the wildcard character (%) must be used in the passed parameter value.
    ' *************************************************************************************
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDriJobItem

        Dim lstColumns As List(Of String)
        Dim prmDbParameter As SqlParameter
        Dim strSQL As String

        GetDataRowLike = Nothing

        Try
            ' GET COLUMN NAMES FROM PASSED PARAMETER LIST
            lstColumns = New List(Of String)
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE SQL STATMENT
            For Each prmDbParameter In aspParams
                If Not prmDbParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmDbParameter.ParameterName)
                Else
                    ' Same rule as in GetRecordLike: only String values are compared with LIKE, so
                    ' the caller must put "%" in the value for a pattern search.
                    If TypeOf prmDbParameter.Value Is String Then
                        lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] LIKE " & prmDbParameter.ParameterName)
                    Else
                        lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] = " & prmDbParameter.ParameterName)
                    End If
                End If
            Next ' prmDbParameter

            ' APPEND LIST OF PASSED PARAMETERS TO WHERE CLAUSE
            If lstColumns.Count > 0 Then
                strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Join(lstColumns.ToArray, " AND ")
            End If

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' ADD PARAMETER 
                scCommand.Parameters.AddRange(aspParams)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    Using dtiData As New clsDtiJobItem
                        ' FILL DATASET
                        daAdapter.Fill(dtiData)

                        ' RETRIEVE ROW
                        If dtiData.Rows.Count > 0 Then
                            ' As in GetDataRow, the row returned when several rows match the
                            ' patterns is not fixed, and no match returns Nothing.
                            GetDataRowLike = DirectCast(dtiData.Rows(0), clsDriJobItem)
                        End If
                    End Using ' dtiData
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataRow: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA ROW RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetDataRow() 
    ' 
    ' Description:  This function will return the first object found in the [iJobItem] table 
    ' by primary key. 
    ' *************************************************************************************
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngJobItemID As Int64) As clsDriJobItem

        Dim strSQL As String

        ' Nothing is returned when no row has this JobItemID.
        GetDataRow = Nothing

        Try
            ' CREATE SQL STATMENT
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" _
            & " WHERE [JobItemID] = @JobItemID"

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' ADD PARAMTER
                scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATASET
                    Using dtiData As New clsDtiJobItem
                        ' FILL DATASET
                        daAdapter.Fill(dtiData)

                        ' RETRIEVE ROW
                        If dtiData.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtiData.Rows(0), clsDriJobItem)
                        End If
                    End Using ' dtiData
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataRow: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA ROW RETRIEVAL
#End Region

#Region "DATA TABLE RETRIEVAL"
    ' *************************************************************************************
    ' Function: GetDataTable()
    ' 
    ' Description: This function will recurn a data table object containing all records 
    ' from the [iJobItem] table.
    ' *************************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDtiJobItem

        Dim strSQL As String

        ' This overload applies no filter. An empty table, not Nothing, comes back when [iJobItem]
        ' has no rows.
        Try
            ' CREATE SQL STATMENT
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATATABLE
                    GetDataTable = New clsDtiJobItem

                    ' FILL DATATABLE
                    daAdapter.Fill(GetDataTable)
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataTable: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA TABLE RETRIEVAL

    ' *************************************************************************************
    ' Function: GetDataTableSort()
    ' 
    ' Description: This function will recurn a data table object containing all records 
    ' from the [iJobItem] table.
    ' *************************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDtiJobItem

        Dim strSQL As String

        ' The sort is applied to every row of [iJobItem], because this overload takes no filter.
        Try
            ' CREATE SQL STATMENT
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" _
            & " ORDER BY " & ValidateOrderBy(strOrderBy)

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATATABLE
                    GetDataTableSort = New clsDtiJobItem

                    ' FILL DATATABLE
                    daAdapter.Fill(GetDataTableSort)
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataTable: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA TABLE RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetDataTable()
    ' 
    ' Description:  This function will recurn a datatable containing all records found in 
    ' the [iJobItem] table that match the passed parameters.
    ' *************************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobItem

        Dim lstColumns As List(Of String)
        Dim prmDbParameter As SqlParameter
        Dim strSQL As String

        ' An empty table, not Nothing, comes back when no row matches. With no parameters every
        ' row is returned.
        Try
            ' GET COLUMN NAMES FROM PASSED PARAMETER LIST
            lstColumns = New List(Of String)
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE SQL STATMENT
            For Each prmDbParameter In aspParams
                If Not prmDbParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmDbParameter.ParameterName)
                Else
                    lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] = " & prmDbParameter.ParameterName)
                End If
            Next ' prmDbParameter

            ' APPEND LIST OF PASSED PARAMETERS TO WHERE CLAUSE
            If lstColumns.Count > 0 Then
                strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Join(lstColumns.ToArray, " AND ")
            End If

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' ADD PARAMTER
                scCommand.Parameters.AddRange(aspParams)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATATABLE
                    GetDataTable = New clsDtiJobItem

                    ' FILL DATA TABLE
                    daAdapter.Fill(GetDataTable)
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataTable: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA TABLE RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetDataTableSort()
    ' 
    ' Description:  This function will recurn a datatable containing all records found in 
    ' the [iJobItem] table that match the passed parameters.
    ' *************************************************************************************
    Friend Shared Function GetDataTableSort(strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobItem

        Dim lstColumns As List(Of String)
        Dim prmDbParameter As SqlParameter
        Dim strSQL As String

        Try
            ' GET COLUMN NAMES FROM PASSED PARAMETER LIST
            lstColumns = New List(Of String)
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE SQL STATMENT
            For Each prmDbParameter In aspParams
                If Not prmDbParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmDbParameter.ParameterName)
                Else
                    lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] = " & prmDbParameter.ParameterName)
                End If
            Next ' prmDbParameter

            ' APPEND LIST OF PASSED PARAMETERS TO WHERE CLAUSE
            If lstColumns.Count > 0 Then
                ' ORDER BY must follow the WHERE clause, so the sort is appended only after the
                ' filters. Parameter names are checked before the sort text, so a bad name is
                ' reported first.
                strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Join(lstColumns.ToArray, " AND ")
            End If

            ' ORDER THE DATA BY
            strSQL = strSQL & " ORDER BY " & ValidateOrderBy(strOrderBy)

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' ADD PARAMTER
                scCommand.Parameters.AddRange(aspParams)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATATABLE
                    GetDataTableSort = New clsDtiJobItem

                    ' FILL DATA TABLE
                    daAdapter.Fill(GetDataTableSort)
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataTable: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA TABLE RETRIEVAL

    ' *************************************************************************************
    ' Function:  GetDataTableLike()
    ' 
    ' Description:  This function will recurn a datatable containing all records found in 
    ' the [iJobItem] table that match the passed parameters. Will use the LIKE search 
    ' function; therefore, the wildcard character (%) must be used in the passed parameter 
    ' value.
    ' *************************************************************************************
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobItem

        Dim lstColumns As List(Of String)
        Dim prmDbParameter As SqlParameter
        Dim strSQL As String

        Try
            ' GET COLUMN NAMES FROM PASSED PARAMETER LIST
            lstColumns = New List(Of String)
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' CREATE SQL STATMENT
            For Each prmDbParameter In aspParams
                If Not prmDbParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmDbParameter.ParameterName)
                Else
                    ' Same rule as in GetRecordLike: String values use LIKE, and every other type,
                    ' DBNull included, uses "=".
                    If TypeOf prmDbParameter.Value Is String Then
                        lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] LIKE " & prmDbParameter.ParameterName)
                    Else
                        lstColumns.Add("[" & prmDbParameter.ParameterName.Trim("@"c) & "] = " & prmDbParameter.ParameterName)
                    End If
                End If
            Next ' prmDbParameter

            ' APPEND LIST OF PASSED PARAMETERS TO WHERE CLAUSE
            If lstColumns.Count > 0 Then
                strSQL = strSQL & " WHERE " & Microsoft.VisualBasic.Join(lstColumns.ToArray, " AND ")
            End If

            ' CREATE COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' ADD PARAMTER
                scCommand.Parameters.AddRange(aspParams)

                ' INITIALIZE DATA ADAPTER
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' INITIALIZE DATATABLE
                    GetDataTableLike = New clsDtiJobItem

                    ' FILL DATA TABLE
                    daAdapter.Fill(GetDataTableLike)
                End Using ' daAdapter
            End Using ' scCommand

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobItem.GetDataTable: " _
            & "Error retrieving data from table ""iJobItem"": " _
            & ex.Message, ex)
        End Try

    End Function ' DATA TABLE RETRIEVAL
#End Region

End Class
