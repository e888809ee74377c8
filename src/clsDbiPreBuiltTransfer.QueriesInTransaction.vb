Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiPreBuiltTransfer

#Region " Read Functions "



    ''' <summary>
    ''' Exact-match filter with sorting. Each parameter's name, minus the '@', is used as the column
    ''' name, and all conditions are joined with AND. With no parameters every row is returned in
    ''' the requested order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiPreBuiltTransfer
        Try
            Dim alstrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Build WHERE and add parameters
            For Each spParam As SqlParameter In aspParams
                ' Without the leading '@' the condition would compare the column with a bare
                ' identifier rather than with the parameter, so the name is rejected here. The
                ' exception is wrapped by the Catch below like any other failure.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends, so "@ItemID" becomes the condition "[ItemID] =
                ' @ItemID". A parameter whose Value is DBNull gives "= NULL", which matches no
                ' rows under SQL Server's default ANSI_NULLS setting.
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alstrWhere.Count > 0 Then
                ' With two parameters @ItemID and @PreBuiltQuantity the clause reads "WHERE
                ' [ItemID] = @ItemID AND [PreBuiltQuantity] = @PreBuiltQuantity". Conditions
                ' appear in the order the parameters were passed.
                strQuery &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If
            ' ORDER BY must follow the WHERE clause, so it is appended only after all conditions
            ' are in place.
            strQuery = strQuery & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                ' AddRange puts the caller's own SqlParameter objects into this command's
                ' collection. A SqlParameter can belong to only one SqlParameterCollection at a
                ' time, which matters if the caller reuses the same objects for another command.
                scmdSelect_iPreBuiltTransfer.Parameters.AddRange(aspParams)

                ' Fill opens the connection if it is closed and closes it again afterwards. An
                ' already open connection is left open.
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataTable
                    Dim dtblSelect_iPreBuiltTransfer As New clsDtiPreBuiltTransfer
                    ' The typed table is created before Fill. With no matching rows it comes back
                    ' empty, never Nothing.
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer)

                    ' Returning from inside the Using blocks disposes the adapter and the command
                    ' but not the table, which belongs to the caller from here on.
                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            ' Any failure ends up here, including a rejected sort string or parameter name. The
            ' original exception is kept as InnerException and its message is repeated after the
            ' table name.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataTableSort


    ''' <summary>
    ''' Pattern filter without sorting, so the row order is whatever the server returns. String
    ''' values are compared with LIKE and everything else with =, all joined with AND.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiPreBuiltTransfer
        Try
            Dim alstrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Build WHERE and add parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If
                ' The choice rests on the runtime type of Value, not on SqlDbType. A parameter
                ' with a String Value uses LIKE whatever its SqlDbType says. A Value of Nothing or
                ' DBNull is not a String and gets "=". The caller supplies the wildcards, so "AB%"
                ' matches anything starting with AB, while a string with no % or _ acts much like
                ' an equality test.
                If TypeOf (spParam.Value) Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddRange(aspParams)

                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataTable
                    Dim dtblSelect_iPreBuiltTransfer As New clsDtiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer)

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataTableLike


    ''' <summary>
    ''' As GetDataTableLike, with the result sorted by a validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiPreBuiltTransfer
        Try
            Dim alstrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Build WHERE and add parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If
            strQuery = strQuery & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddRange(aspParams)

                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataTable
                    Dim dtblSelect_iPreBuiltTransfer As New clsDtiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer)

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataTableLikeSort


    ''' <summary>
    ''' This function retrieves a single record from the iPreBuiltTransfer table
    ''' in the database. If the record can't be found then no row is returned. The
    ''' record is identified by the primary key.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used
    ''' </param>
    ''' <param name="stTransaction">Transaction object to be used (can be Nothing)
    ''' </param>
    ''' <param name="lngPreBuiltTransferID"> </param>
    ''' <remarks>
    ''' Generated by CodeSmith on 4/11/2011.
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPreBuiltTransferID As Int64) As clsDtiPreBuiltTransfer
        Try

            ' Create the select command, set its CommandText and add parameters
            Const strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = " & _
             "@PreBuiltTransferID"

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                ' AddWithValue takes the SQL type from the Int64 argument, so the key is sent as
                ' bigint.
                scmdSelect_iPreBuiltTransfer.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataTable, having it return the populated DataTable
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataTable
                    Dim dtblSelect_iPreBuiltTransfer As New clsDtiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer)

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataTable 


    ''' <summary>
    ''' This function retrieves a single record from the iPreBuiltTransfer table
    ''' in the database. If the record can't be found then no row is returned. The
    ''' record is identified by the primary key.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' Sort data
    ''' </param>
    ''' <param name="scConnection">Connection object to be used
    ''' </param>
    ''' <param name="stTransaction">Transaction object to be used (can be Nothing)
    ''' </param>
    ''' <param name="lngPreBuiltTransferID"> </param>
    ''' <remarks>
    ''' Generated by CodeSmith on 4/11/2011.
    ''' </remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPreBuiltTransferID As Int64) As clsDtiPreBuiltTransfer
        ' The sort string is still checked even though a key lookup returns at most one row. A bad
        ' sort string therefore fails this call as well.
        Try

            ' Create the select command, set its CommandText and add parameters
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = " & _
             "@PreBuiltTransferID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataTable, having it return the populated DataTable
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataTable
                    Dim dtblSelect_iPreBuiltTransfer As New clsDtiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer)

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataTableSort 


    ''' <summary>
    ''' This function retrieves all of the records from the iPreBuiltTransfer
    ''' table in the database.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used
    ''' </param>
    ''' <param name="stTransaction">Transaction object to be used (can be Nothing)
    ''' </param>
    ''' <remarks>
    ''' Generated by CodeSmith on 4/11/2011.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiPreBuiltTransfer
        ' When no filter parameters are passed, overload resolution prefers this signature over
        ' the ParamArray one. GetDataSet(connection, transaction) always lands here.
        Try

            ' Create the select command, set its CommandText and add parameters
            Const strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                ' Create the SqlDataAdapter, and then call Fill() to  populate the DataTable,
                ' returning the requested DataSet to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    ' The source table name "iPreBuiltTransfer" decides which table of the data
                    ' set receives the rows. It has to match the typed data set's table name;
                    ' otherwise Fill adds a separate untyped table and the typed one stays empty.
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSet 


    ''' <summary>
    ''' This function retrieves all of the records from the iPreBuiltTransfer
    ''' table in the database.
    ''' </summary>
    ''' <param name="strOrderBy"></param> 
    ''' <param name="scConnection">Connection object to be used
    ''' </param>
    ''' <param name="stTransaction">Transaction object to be used (can be Nothing)
    ''' </param>
    ''' <remarks>
    ''' Generated by CodeSmith on 4/11/2011.
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiPreBuiltTransfer
        ' The sort text is validated while the query string is built, before any command exists. A
        ' rejected sort string never reaches the server.
        Try

            ' Create the select command, set its CommandText and add parameters
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]" & _
             " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                ' Create the SqlDataAdapter, and then call Fill() to  populate the DataTable,
                ' returning the requested DataSet to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetSort 


    ''' <summary>
    ''' This function retrieves all of the records from the iPreBuiltTransfer
    ''' table in the database that match the parameters that
    ''' comprise the WHERE clause. If WHERE parameters are NOT passed in,
    ''' then ALL rows are returned.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used
    ''' </param>
    ''' <param name="stTransaction">Transaction object to be used (can be Nothing)
    ''' </param>
    ''' <remarks>
    ''' Generated by CodeSmith on 4/11/2011.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPreBuiltTransfer
        ' Exact-match filter into a data set. Each parameter name without '@' is taken as the
        ' column, conditions are joined with AND, and without parameters every row is returned.
        Try

            ' Build the WHERE clause (if params were passed in)
            Dim alstrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Build WHERE and add parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alstrWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            ' Create the SqlCommand object, and then populate it with
            ' any SqlParameters that were passed in
            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddRange(aspParams)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataSet, having it return the populated DataSet
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSet 


    ''' <summary>
    ''' As the exact-match GetDataSet above, with a validated ORDER BY appended after the WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPreBuiltTransfer
        Try

            ' Build the WHERE clause (if params were passed in)
            Dim alstrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Build WHERE and add parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alstrWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            ' Add sort order
            strQuery = strQuery & " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the SqlCommand object, and then populate it with
            ' any SqlParameters that were passed in
            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddRange(aspParams)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataSet, having it return the populated DataSet
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetSort 


    ''' <summary>
    ''' Pattern filter into a data set with no ordering. String values use LIKE and all others use
    ''' =.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPreBuiltTransfer
        Try

            ' Build the WHERE clause (if params were passed in)
            Dim alstrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Build WHERE and add parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            ' Create the SqlCommand object, and then populate it with
            ' any SqlParameters that were passed in
            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddRange(aspParams)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataSet, having it return the populated DataSet
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetLike 


    ''' <summary>
    ''' As GetDataSetLike, sorted by a validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPreBuiltTransfer
        Try

            ' Build the WHERE clause (if params were passed in)
            Dim alstrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Build WHERE and add parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            ' Add sort order
            strQuery = strQuery & " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the SqlCommand object, and then populate it with
            ' any SqlParameters that were passed in
            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddRange(aspParams)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataSet, having it return the populated DataSet
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetLikeSort 


    ''' <summary>
    ''' This function retrieves a single record in the iPreBuiltTransfer
    ''' table identified by its primary key.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used
    ''' </param>
    ''' <param name="stTransaction">Transaction object to be used (can be Nothing)
    ''' </param>
    ''' <param name="lngPreBuiltTransferID"> </param>
    ''' <remarks>
    ''' Generated by CodeSmith on 4/11/2011.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPreBuiltTransferID As Int64) As clsDsiPreBuiltTransfer
        Try

            ' Create the select command, set its CommandText and add parameters
            Const strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = " & _
             "@PreBuiltTransferID"

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataSet, having it return the populated DataSet
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSet 


    ''' <summary>
    ''' This function retrieves a single record in the iPreBuiltTransfer
    ''' table identified by its primary key.
    ''' </summary>
    ''' <remarks>
    ''' Generated by CodeSmith on 12/9/2013.
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPreBuiltTransferID As Int64) As clsDsiPreBuiltTransfer
        ' Same query and result as the key overload of GetDataSet; only the method name in the
        ' error message differs.
        Try

            ' Create the select command, set its CommandText and add parameters
            Const strQuery As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = " & _
             "@PreBuiltTransferID"

            Using scmdSelect_iPreBuiltTransfer As New SqlCommand(strQuery, scConnection, stTransaction)
                scmdSelect_iPreBuiltTransfer.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                ' Create the SqlDataAdapter, and then call Fill() to populate
                ' the DataSet, having it return the populated DataSet
                ' to the caller function
                Using sdaSelect_iPreBuiltTransfer As New SqlDataAdapter(scmdSelect_iPreBuiltTransfer)
                    ' Call Fill() to populate the DataSet
                    Dim dtblSelect_iPreBuiltTransfer As New clsDsiPreBuiltTransfer
                    sdaSelect_iPreBuiltTransfer.Fill(dtblSelect_iPreBuiltTransfer, "iPreBuiltTransfer")

                    Return dtblSelect_iPreBuiltTransfer
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing - let these exceptions fall through
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetRecord: Error retrieving data " & _
             "from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function 'GetRecord 

#End Region

End Class 'clsDbiPreBuiltTransfer
