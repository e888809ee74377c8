Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Text.RegularExpressions
Imports Cyrofen.SyviBex

''' <summary>
''' A Class defining all the database interface sources of information to the iGoodsReceived database table.
''' </summary>
''' <remarks></remarks>
Partial Friend NotInheritable Class clsDbiGoodsReceived

#Region " SELECT (Get) Methods "

    ''' <summary>
    ''' Return the sort column order when it holds only column names, brackets, commas, dots and spaces
    ''' </summary>
    ''' <param name="strOrderBy">the sort column order</param>
    ''' <returns>the unchanged sort column order</returns>
    Private Shared Function CheckGoodsReceivedOrderBy(ByVal strOrderBy As String) As String
        ' The sort text is joined straight into the SQL, so only word characters, whitespace,
        ' square brackets, commas and dots may pass. For example "[GoodsReceivedDateTime] DESC,
        ' [ItemID]" is accepted, but anything with a semicolon, quote, dash or parenthesis is
        ' rejected. An empty string fails because the pattern needs at least one character, and
        ' Nothing makes Regex.IsMatch throw ArgumentNullException.
        If Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]+$") Then
            Throw New ArgumentException("Invalid sort column order: " & strOrderBy)
        End If
        ' The text comes back unchanged so the check can sit inline wherever the SQL is
        ' concatenated.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Return a Typed DataTable (List of clsDbrGoodsReceived records) ordered by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">the sort column order</param>
    ''' <param name="lngGoodsReceivedID">The GoodsReceivedID parameter is the table's unique key</param>
    ''' <returns>A Typed clsDtiGoodsReceived DataTable object</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngGoodsReceivedID As Long) As clsDtiGoodsReceived
        Try
            ' The sort check runs while the SQL string is built, so a rejected order fails before
            ' any connection is opened.
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] WHERE [GoodsReceivedID] = @GoodsReceivedID ORDER BY " & CheckGoodsReceivedOrderBy(strOrderBy)

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Because the connection is already open, Fill leaves it open and it is closed
                ' below. On an exception, End Using still closes it.
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    ' AddWithValue infers SQL bigint from the Long argument.
                    aCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataTableSort = New clsDtiGoodsReceived
                        ' The adapter fills the typed table directly. A key with no match leaves
                        ' the table empty rather than returning Nothing.
                        aDataAdapter.Fill(GetDataTableSort)
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' This catch must stay ahead of the general one. Otherwise a thread abort would be
            ' wrapped in an ApplicationException instead of passing up unchanged.
            Throw
        Catch ex As Exception
            ' Every other failure, including an ArgumentException from the sort check, reaches the
            ' caller as an ApplicationException with the original kept as InnerException.
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of all iGoodsReceived records from the iGoodsReceived database table
    ''' </summary>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>A very simple SQL SELECT statement</remarks>
    Friend Shared Function GetDataSet() As clsDsiGoodsReceived
        Try
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSet = New clsDsiGoodsReceived
                        ' The source table name must match the table inside clsDsiGoodsReceived. A
                        ' different name makes Fill add a separate untyped table and leave the
                        ' typed one empty.
                        aDataAdapter.Fill(GetDataSet, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of all iGoodsReceived records from the iGoodsReceived database table ordered by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">the sort column order</param>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>A very simple SQL SELECT statement</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiGoodsReceived
        Try
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] ORDER BY " & CheckGoodsReceivedOrderBy(strOrderBy)

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSetSort = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetDataSetSort, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of iGoodsReceived records from the iGoodsReceived database table that satisfy the aspParams SQL Parameterized queries
    ''' </summary>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>The SQL SELECT statement is built according to the SQL Parameterized queries</remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGoodsReceived
        '-> Go to the parameridized select
        Dim strSQL As String
        Dim aspParameter As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            '-> Start building SELECT 
            strSQL = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"


            '-> If we have parameters, then build a WHERE clause
            For Each aspParameter In aspParams
                ' Without the leading '@', the name would land in the SQL as a bare identifier.
                ' "ItemID" would give "[ItemID] = ItemID", comparing the column with itself
                ' instead of with the value.
                If Not aspParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                End If

                ' The parameter name serves as both the column name and the placeholder, so
                ' "@ItemID" becomes "[ItemID] = @ItemID". Trim removes '@' from both ends. The
                ' name must match a column of iGoodsReceived or the server rejects the query.
                asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] = " & aspParameter.ParameterName)
            Next aspParameter

            ' With no parameters there is no WHERE clause, and every row in the table is returned.
            ' Several parameters are joined with AND, so each one narrows the result.
            If asCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    ' AddRange attaches the caller's SqlParameter objects to this command. A
                    ' parameter already held by another command's collection is rejected, so
                    ' callers pass new parameter objects on each call.
                    aCommand.Parameters.AddRange(aspParams)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSet = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetDataSet, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of iGoodsReceived records from the iGoodsReceived database table that satisfy the aspParams SQL Parameterized queries ordered by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">the sort column order</param>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>The SQL SELECT statement is built according to the SQL Parameterized queries</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGoodsReceived
        '-> Go to the parameridized select
        Dim strSQL As String
        Dim aspParameter As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            '-> Start building SELECT 
            strSQL = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"


            '-> If we have parameters, then build a WHERE clause
            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                End If

                ' The column name and placeholder come from the parameter name, as in GetDataSet.
                asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] = " & aspParameter.ParameterName)
            Next aspParameter

            If asCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If
            ' ORDER BY has to follow the WHERE clause. strOrderBy comes first in the signature
            ' because a ParamArray must be the last parameter.
            strSQL += " ORDER BY " & CheckGoodsReceivedOrderBy(strOrderBy)
            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    aCommand.Parameters.AddRange(aspParams)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSetSort = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetDataSetSort, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of iGoodsReceived records from the iGoodsReceived database table that satisfy the aspParams SQL Parameterized Like queries
    ''' </summary>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>The SQL SELECT statement is built according to the SQL Parameterized Like queries</remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGoodsReceived
        '-> Go to the parameridized select
        Dim strSQL As String
        Dim aspParameter As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            '-> Start building SELECT 
            strSQL = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"


            '-> If we have parameters, then build a WHERE clause
            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                End If
                If TypeOf aspParameter.Value Is String Then
                    ' Only a value whose runtime type is String gets LIKE; the SqlDbType is not
                    ' consulted. Wildcards must be in the value itself. "%damaged%" on
                    ' @GoodsReceivedNote finds notes containing that text, while a value with no
                    ' wildcard acts much like an exact match.
                    asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] LIKE " & aspParameter.ParameterName)
                Else
                    ' Numbers, dates and any value that is not a String, including DBNull and
                    ' Nothing, are compared with "=".
                    asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] = " & aspParameter.ParameterName)
                End If
            Next aspParameter

            If asCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    aCommand.Parameters.AddRange(aspParams)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSetLike = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetDataSetLike, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of iGoodsReceived records from the iGoodsReceived database table that satisfy the aspParams SQL Parameterized Like queries ordered by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">the sort column order</param>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>The SQL SELECT statement is built according to the SQL Parameterized Like queries</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGoodsReceived
        '-> Go to the parameridized select
        Dim strSQL As String
        Dim aspParameter As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            '-> Start building SELECT 
            strSQL = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"


            '-> If we have parameters, then build a WHERE clause
            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                End If
                If TypeOf aspParameter.Value Is String Then
                    ' String values are matched with LIKE and all others with "=", as in
                    ' GetDataSetLike.
                    asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] LIKE " & aspParameter.ParameterName)
                Else
                    asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] = " & aspParameter.ParameterName)
                End If
            Next aspParameter

            If asCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If
            ' The sort check runs after the filters are built, so a rejected order still fails
            ' before the connection opens.
            strSQL += " ORDER BY " & CheckGoodsReceivedOrderBy(strOrderBy)
            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    aCommand.Parameters.AddRange(aspParams)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSetLikeSort = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetDataSetLikeSort, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a GoodsReceived DataSet of the iGoodsReceived record with the GoodsReceivedID from the iGoodsReceived database table.
    ''' </summary>
    ''' <param name="lngGoodsReceivedID">The GoodsReceivedID parameter is the table's unique key</param>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>A simple SELECT query</remarks>
    Friend Shared Function GetDataSet(ByVal lngGoodsReceivedID As Long) As clsDsiGoodsReceived
        Try
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] WHERE [GoodsReceivedID] = @GoodsReceivedID"

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    ' An unknown key gives an empty iGoodsReceived table, not Nothing, so callers
                    ' check the row count.
                    aCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSet = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetDataSet, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a GoodsReceived DataSet of the iGoodsReceived record with the GoodsReceivedID from the iGoodsReceived database table ordered by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">the sort column order</param>
    ''' <param name="lngGoodsReceivedID">The GoodsReceivedID parameter is the table's unique key</param>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>A simple SELECT query</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngGoodsReceivedID As Long) As clsDsiGoodsReceived
        Try
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] WHERE [GoodsReceivedID] = @GoodsReceivedID ORDER BY " & CheckGoodsReceivedOrderBy(strOrderBy)

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    aCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetDataSetSort = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetDataSetSort, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a GoodsReceived DataSet of the iGoodsReceived record with the GoodsReceivedID from the iGoodsReceived database table.
    ''' </summary>
    ''' <param name="lngGoodsReceivedID">The GoodsReceivedID parameter is the table's unique key</param>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>A simple SELECT query</remarks>
    Friend Shared Function GetRecord(ByVal lngGoodsReceivedID As Long) As clsDsiGoodsReceived
        Try
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] WHERE [GoodsReceivedID] = @GoodsReceivedID"

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    aCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        ' This returns a whole DataSet rather than a single row. An unknown key
                        ' leaves the table empty, so callers check the row count before reading a
                        ' record.
                        GetRecord = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetRecord, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetRecord: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of iGoodsReceived records from the iGoodsReceived database table that satisfy the aspParams SQL Parameterized queries
    ''' </summary>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>The SQL SELECT statement is built according to the SQL Parameterized queries</remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGoodsReceived
        '-> Go to the parameridized select
        Dim strSQL As String
        Dim aspParameter As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            '-> Start building SELECT 
            strSQL = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"


            '-> If we have parameters, then build a WHERE clause
            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                End If

                ' "@PurchaseOrderID" becomes "[PurchaseOrderID] = @PurchaseOrderID", and several
                ' parameters are joined with AND. With no parameters every row comes back, not
                ' just one record.
                asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] = " & aspParameter.ParameterName)
            Next aspParameter

            If asCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    aCommand.Parameters.AddRange(aspParams)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetRecord = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetRecord, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetRecord: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Return a clsDsiGoodsReceived DataSet of iGoodsReceived records from the iGoodsReceived database table that satisfy the aspParams SQL Parameterized Like queries
    ''' </summary>
    ''' <returns>clsDsiGoodsReceived GoodsReceived DataSet</returns>
    ''' <remarks>The SQL SELECT statement is built according to the SQL Parameterized Like queries</remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGoodsReceived
        '-> Go to the parameridized select
        Dim strSQL As String
        Dim aspParameter As SqlParameter

        Try
            Dim asCriteria As New List(Of String)
            '-> Start building SELECT 
            strSQL = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"


            '-> If we have parameters, then build a WHERE clause
            For Each aspParameter In aspParams
                If Not aspParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParameter.ParameterName)
                End If
                If TypeOf aspParameter.Value Is String Then
                    ' String values are matched with LIKE, so the caller supplies any wildcards in
                    ' the value; other values use "=".
                    asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] LIKE " & aspParameter.ParameterName)
                Else
                    asCriteria.Add("[" & aspParameter.ParameterName.Trim("@"c) & "] = " & aspParameter.ParameterName)
                End If
            Next aspParameter

            ' An empty parameter list leaves out the WHERE clause and returns the whole table.
            If asCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(asCriteria.ToArray, " AND ")
            End If

            Using aConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                aConnection.Open()
                Using aCommand As New SqlCommand(strSQL, aConnection)
                    aCommand.Parameters.AddRange(aspParams)
                    Using aDataAdapter As New SqlDataAdapter(aCommand)
                        GetRecordLike = New clsDsiGoodsReceived
                        aDataAdapter.Fill(GetRecordLike, "iGoodsReceived")
                    End Using
                End Using
                aConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetRecord: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
