Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiMobileDevice

#Region " Public Methods ( Select - Single Row ) "

    ''' <summary>
    ''' To select one row from the iMobileDevice table
    ''' </summary>
    ''' <param name="guidMobileDeviceID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal guidMobileDeviceID As System.Guid) As clsDsiMobileDevice

        ' Declared without a value. The Return below is reached only after Fill's block has
        ' assigned it, because every failure path throws.
        Dim dsReturn As clsDsiMobileDevice

        ' To setup Standard DataSet for a SELECT ALL FROM iMobileDevice For One Row
        Try
            ' Setup SQL string
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            ' Setup DB connection: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)

                    ' Add Parameters with type-safe value
                    scCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To fill DataSet ONLY with data
                        daAdapter.Fill(dsReturn, "iMobileDevice")

                    End Using

                End Using

                ' To close connection
                scConnection.Close()

            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            ' ThreadAbortException is passed on unwrapped, so an aborted thread is not reported as
            ' a data error. The runtime would raise it again at the end of any catch block anyway.
            Throw

        Catch objException As Exception
            ' The original exception is kept as InnerException. Its message is appended after a
            ' method label and the table name.
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
                Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
                objException.Message, objException)

        End Try

        ' When no row has this id, the dataset comes back with an empty table rather than Nothing.
        Return dsReturn

    End Function ' To select one row from the iMobileDevice table

    ''' <summary>
    ''' To select one row from the iMobileDevice table with regards to sort criteria
    ''' </summary>
    ''' <param name="strOrderBy"></param>
    ''' <param name="guidMobileDeviceID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidMobileDeviceID As System.Guid) As clsDsiMobileDevice

        ' An invalid sort throws inside the Try. The caller therefore receives a wrapping
        ' ApplicationException whose message ends with the "Invalid sort criteria" text.
        Dim dsReturn As clsDsiMobileDevice

        ' To setup Standard DataSet for a SELECT ALL FROM iMobileDevice For One Row
        Try
            ' To ensure the sort criteria only names columns of the table
            If Not IsValidOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort criteria: " & strOrderBy)

            ' Setup SQL string
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID ORDER BY " & strOrderBy

            ' Setup DB connection: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                ' The query is filtered by one id, so ORDER BY only affects rows that share that
                ' id.
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)

                    ' Add Parameters with type-safe value
                    scCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To fill DataSet ONLY with data
                        daAdapter.Fill(dsReturn, "iMobileDevice")

                    End Using

                End Using

                ' To close connection
                scConnection.Close()

            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
                Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
                objException.Message, objException)

        End Try

        Return dsReturn

    End Function ' To select one row from the iMobileDevice table

    ''' <summary>
    ''' To select one row from the iMobileDevice table into a datatable with regards to sort criteria
    ''' </summary>
    ''' <param name="strOrderBy"></param>
    ''' <param name="guidMobileDeviceID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidMobileDeviceID As System.Guid) As clsDtiMobileDevice

        ' The typed table is filled directly, so no source table name is involved.
        Dim dtReturn As clsDtiMobileDevice

        ' To setup Standard DataTable for a SELECT ALL FROM iMobileDevice For One Row
        Try
            ' To ensure the sort criteria only names columns of the table
            If Not IsValidOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort criteria: " & strOrderBy)

            ' Setup SQL string
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID ORDER BY " & strOrderBy

            ' Setup DB connection: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)

                    ' Add Parameters with type-safe value
                    scCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataTable for "New Records" (blank datatable)
                        dtReturn = New clsDtiMobileDevice

                        ' To fill DataTable ONLY with data
                        daAdapter.Fill(dtReturn)

                    End Using

                End Using

                ' To close connection
                scConnection.Close()

            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataTable") & ": " & _
                Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
                objException.Message, objException)

        End Try

        Return dtReturn

    End Function ' To select one row from the iMobileDevice table

#End Region

#Region " Public Methods ( Select - Multiple Rows ) "

    ''' <summary>
    ''' To select all rows from the iMobileDevice table
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet() As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        ' To setup Standard DataSet for a SELECT ALL FROM iMobileDevice For All Rows
        Try
            ' Setup SQL string
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Setup DB connection: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                ' Fill writes into the table named "iMobileDevice". If the typed dataset held no
                ' table of that name, Fill would add a separate untyped table.
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To fill DataSet ONLY with data
                        daAdapter.Fill(dsReturn, "iMobileDevice")

                    End Using

                End Using

                ' To close connection
                scConnection.Close()

            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
                Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
                objException.Message, objException)

        End Try

        Return dsReturn

    End Function ' To select all rows from the iMobileDevice table

    ''' <summary>
    ''' To select all rows from the iMobileDevice table by allowing sort criteria
    ''' </summary>
    ''' <param name="strOrderBy"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        ' To setup Standard DataSet for a SELECT ALL FROM iMobileDevice For All Rows
        Try
            ' To ensure the sort criteria only names columns of the table
            If Not IsValidOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort criteria: " & strOrderBy)

            ' Setup SQL string
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] ORDER BY " & strOrderBy

            ' Setup DB connection: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                ' The sort text was validated before this point, and the connection is opened only
                ' for accepted sort text.
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To fill DataSet ONLY with data
                        daAdapter.Fill(dsReturn, "iMobileDevice")

                    End Using

                End Using

                ' To close connection
                scConnection.Close()

            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
                Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
                objException.Message, objException)

        End Try

        Return dsReturn

    End Function ' To select all rows from the iMobileDevice table

#End Region

#Region " Public Methods ( SELECT - Selected Row - Single Table ) "

    ''' <summary>
    ''' To select row(s) from the iMobileDevice table with "Like" comparison
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        Try
            ' Setup list of WHERE clauses
            Dim lstWhereClauses As New List(Of String)
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' To parse the string array of parameter(s) into the select command
            For Each scParam As SqlParameter In aspParams

                ' To ensure the parameter submitted is prefix with "@"
                If Not scParam.ParameterName.StartsWith("@") Then
                    ' The parameter name also serves as the column name. "@ContactID" becomes
                    ' "[ContactID] = @ContactID", so the name must match a column of
                    ' iMobileDevice. Trim removes "@" from both ends of the name.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                If TypeOf (scParam.Value) Is String Then
                    ' String values are compared with LIKE, so the caller supplies any wildcards.
                    ' "@MobileDeviceName" holding "Scan%" matches names that start with Scan. A
                    ' value without wildcards matches only that exact text.
                    lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    ' Values that are not strings, including DBNull, use "=". With ANSI_NULLS on,
                    ' which is the SQL Server default, "=" against NULL is never true, so a DBNull
                    ' value matches no row.
                    lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            ' To parse the string array into the select command
            If lstWhereClauses.Count > 0 Then
                ' Clauses are joined with AND, so a row must satisfy every parameter. With no
                ' parameters there is no WHERE clause and every row of the table comes back.
                strSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' Setup DB connection and Open: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    ' A SqlParameter can belong to only one parameter collection at a time.
                    ' Passing the same parameter objects into a second call throws, so callers
                    ' need new SqlParameter objects for each call.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To populate DataSet with records found (fill)
                        daAdapter.Fill(dsReturn, "iMobileDevice")
                    End Using
                End Using

                ' To close connection
                scConnection.Close()
            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
      Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
      objException.Message, objException)

        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' To select row(s) from the iMobileDevice table with "Like" comparison with regards to sort criteria
    ''' </summary>
    ''' <param name="strOrderBy"></param>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        ' The sort text is checked after the WHERE clause is built but before any connection
        ' opens, so rejected sort text never reaches the server. Its ApplicationException is
        ' caught by the general handler below and wrapped a second time.
        Try
            ' Setup list of WHERE clauses
            Dim lstWhereClauses As New List(Of String)
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' To parse the string array of parameter(s) into the select command
            For Each scParam As SqlParameter In aspParams

                ' To ensure the parameter submitted is prefix with "@"
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Uses the same LIKE rule for strings and "=" rule for other values as
                ' GetDataSetLike.
                If TypeOf (scParam.Value) Is String Then
                    lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            ' To parse the string array into the select command
            If lstWhereClauses.Count > 0 Then
                ' ORDER BY is appended after this WHERE clause. The order of these two steps fixes
                ' the shape of the final statement.
                strSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' To ensure the sort criteria only names columns of the table
            If Not IsValidOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort criteria: " & strOrderBy)

            ' To activate sort together with the select statement
            strSelect &= " ORDER BY " & strOrderBy

            ' Setup DB connection and Open: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To populate DataSet with records found (fill)
                        daAdapter.Fill(dsReturn, "iMobileDevice")
                    End Using
                End Using

                ' To close connection
                scConnection.Close()
            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
      Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
      objException.Message, objException)

        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' To select row(s) from the iMobileDevice table
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        Try
            ' Setup list of WHERE clauses
            Dim lstWhereClauses As New List(Of String)
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' To parse the string array of parameter(s) into the select command
            For Each scParam As SqlParameter In aspParams

                ' To ensure the parameter submitted is prefix with "@"
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Every parameter uses "=" here, string values included. A value containing "%"
                ' matches only that literal text, unlike in the Like variants.
                lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next

            ' To parse the string array into the select command
            If lstWhereClauses.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' Setup DB connection and Open: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To populate DataSet with records found (fill)
                        daAdapter.Fill(dsReturn, "iMobileDevice")
                    End Using
                End Using

                ' To close connection
                scConnection.Close()
            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
      Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
      objException.Message, objException)

        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' To select row(s) from the iMobileDevice table with regards to sort criteria
    ''' </summary>
    ''' <param name="strOrderBy"></param>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        Try
            ' Setup list of WHERE clauses
            Dim lstWhereClauses As New List(Of String)
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' To parse the string array of parameter(s) into the select command
            For Each scParam As SqlParameter In aspParams

                ' To ensure the parameter submitted is prefix with "@"
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Filters with "=" only. The sort text is appended after the WHERE clause once it
                ' passes IsValidOrderBy.
                lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next

            ' To parse the string array into the select command
            If lstWhereClauses.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' To ensure the sort criteria only names columns of the table
            If Not IsValidOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort criteria: " & strOrderBy)

            ' To activate sort together with the select statement
            strSelect &= " ORDER BY " & strOrderBy

            ' Setup DB connection and Open: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To populate DataSet with records found (fill)
                        daAdapter.Fill(dsReturn, "iMobileDevice")
                    End Using
                End Using

                ' To close connection
                scConnection.Close()
            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataSet") & ": " & _
      Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
      objException.Message, objException)

        End Try

        Return dsReturn

    End Function

#End Region

#Region " Public Methods ( Select - Single Row ) "

    ''' <summary>
    ''' To Select one row from the iMobileDevice table and to populate one datatable ("iMobileDevice")
    ''' </summary>
    ''' <param name="guidMobileDeviceID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal guidMobileDeviceID As System.Guid) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        ' To setup Standard DataSet for a SELECT ALL FROM iMobileDevice For One Row
        Try
            ' Setup SQL string
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            ' Setup DB connection: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                ' Same query and result as GetDataSet with a Guid. Only the label in the error
                ' message differs.
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)

                    ' Add Parameters with type-safe value
                    scCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup empty DataSet template object for WRITE
                        dsReturn = New clsDsiMobileDevice

                        ' To fill DataSet ONLY with data
                        daAdapter.Fill(dsReturn, "iMobileDevice")

                    End Using

                End Using

                ' To close connection
                scConnection.Close()

            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetRecord") & ": " & _
                Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
                objException.Message, objException)

        End Try

        Return dsReturn

    End Function ' To select one row from the iMobileDevice table

#End Region

#Region " Public Methods ( Select - Current Row ) "

    ''' <summary>
    ''' To Select one row from the iMobileDevice table based on parameter key fields
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        Try
            ' Setup list of WHERE clauses
            Dim lstWhereClauses As New List(Of String)
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' To parse the string array of parameter(s) into the select command
            For Each scParam As SqlParameter In aspParams

                ' To ensure the parameter submitted is prefix with "@"
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Nothing here limits the result to one row. No parameters returns the whole
                ' table, and values shared by several rows return all of them.
                lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next

            ' To parse the string array into the select command
            If lstWhereClauses.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' Setup DB connection and Open: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    ' Parameters are attached only after every name has passed the "@" check, so a
                    ' bad name fails before any connection is used.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To populate DataSet with records found (fill)
                        daAdapter.Fill(dsReturn, "iMobileDevice")
                    End Using
                End Using

                ' To close connection
                scConnection.Close()
            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetRecord") & ": " & _
      Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
      objException.Message, objException)

        End Try

        Return dsReturn

    End Function ' To Select one row from the iMobileDevice table based on parameter key fields

#End Region

#Region " Public Methods ( Select - Current Rows ) "

    ''' <summary>
    ''' To Select one row from the iMobileDevice table based on parameter key fields with "Like" comparison
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Dim dsReturn As clsDsiMobileDevice

        Try
            ' Setup list of WHERE clauses
            Dim lstWhereClauses As New List(Of String)
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' To parse the string array of parameter(s) into the select command
            For Each scParam As SqlParameter In aspParams

                ' To ensure the parameter submitted is prefix with "@"
                If Not scParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Strings use LIKE and other values use "=". With no parameters, every row is
                ' returned.
                If TypeOf (scParam.Value) Is String Then
                    lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            ' To parse the string array into the select command
            If lstWhereClauses.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' Setup DB connection and Open: Create new connection & Open
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                ' Setup Sql Command
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    ' Setup DataAdapter
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        ' Setup DataSet for "New Records" (blank dataset)
                        dsReturn = New clsDsiMobileDevice

                        ' To populate DataSet with records found (fill)
                        daAdapter.Fill(dsReturn, "iMobileDevice")
                    End Using
                End Using

                ' To close connection
                scConnection.Close()
            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetRecord") & ": " & _
      Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
      objException.Message, objException)

        End Try

        Return dsReturn

    End Function ' To Select one row from the iMobileDevice table based on parameter key fields

#End Region


#Region " Friend Methods ( SELECT ) "

    ''' <summary>
    ''' This method uses an existing SQL connection to select a record
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriMobileDevice

        ' The caller owns scConnection, and it is neither opened nor closed here. Fill opens a
        ' closed connection and closes it again afterwards, and leaves an open one open. No
        ' transaction is assigned to the command, so a connection with a pending transaction makes
        ' the command fail.
        Dim drReturn As clsDriMobileDevice = Nothing

        ' To setup Standard DataSet for a SELECT ALL FROM iMobileDevice and return the first row
        Try
            ' Setup SQL string
            Dim strSelect As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Setup Sql Command
            Using scCommand As New SqlCommand(strSelect, scConnection)

                ' Setup DataAdapter
                Using daAdapter As New SqlDataAdapter(scCommand)

                    ' Setup empty DataTable object
                    Using dtReturn As New clsDtiMobileDevice

                        ' To fill DataTable ONLY with data
                        daAdapter.Fill(dtReturn)
                        ' The query has no WHERE or ORDER BY, so which row comes first is left to
                        ' the server. An empty table leaves drReturn as Nothing.
                        If dtReturn.Rows.Count > 0 Then
                            ' The cast relies on the typed table creating its rows as
                            ' clsDriMobileDevice.
                            drReturn = CType(dtReturn.Rows(0), clsDriMobileDevice)
                        End If
                    End Using
                End Using
            End Using

        Catch thrErr As System.Threading.ThreadAbortException
            Throw

        Catch objException As Exception
            Throw New ApplicationException(Convert.ToString("clsDbiMobileDevice.GetDataRow") & ": " & _
                Convert.ToString("Error retrieving data from table ""iMobileDevice""") & ": " & _
                objException.Message, objException)

        End Try

        Return drReturn

    End Function ' To select one row from the iMobileDevice table

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' To ensure the sort criteria only names columns of the iMobileDevice table
    ''' </summary>
    ''' <param name="strOrderBy"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsValidOrderBy(ByVal strOrderBy As String) As Boolean
        ' Nothing is rejected here. An empty string is rejected by the loop below, because
        ' splitting it gives one empty item that names no column.
        If strOrderBy Is Nothing Then Return False
        For Each strItem As String In strOrderBy.Split(","c)
            ' Each comma-separated item must be exactly one column of iMobileDevice. It may carry
            ' an "iMobileDevice." prefix and square brackets, and may end in ASC or DESC. Case is
            ' ignored. "MobileDeviceDate DESC, [ContactID]" passes. "MobileDeviceDate DESC," fails
            ' on its empty last item, and "LEN(MobileDeviceName)" fails because it is not a bare
            ' column name.
            If Not Regex.IsMatch(strItem, "^\s*(\[?iMobileDevice\]?\.)?\[?(MobileDeviceID|MobileDeviceName|MobileDeviceDate|ContactID|MobileDeviceAction)\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then Return False
        Next
        ' Reached only when every item matched, so the whole text can be appended after ORDER BY
        ' as it stands.
        Return True
    End Function

#End Region

End Class
