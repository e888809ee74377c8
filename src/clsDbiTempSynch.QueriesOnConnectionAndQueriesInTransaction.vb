Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Threading
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiTempSynch

#Region "Fill Methods for Fetching DataSets"

#Region "GetDataSetLike"

    ''' <summary>
    ''' Fetches a DataSet for table iTempSynch by passing an array of SqlParameters
    ''' </summary>
    ''' <param name="scConnection">A Connection object</param>
    ''' <param name="aspParams">An array of SqlParameters</param>
    ''' <returns>A DataSet object</returns>
    ''' <seealso cref="GetDataSet"/><seealso cref="GetRecord"/><seealso cref="GetDataTable"/><seealso cref="GetDataSetLikeSort"/>
    ''' <remarks>Fields comparison to string type parameters is done with the LIKE operator.</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempSynch
        ' A missing @ on any parameter stops the call before any SQL is built or sent.
        Try
            ' This function returns a typed DataSet based on 
            ' the WHERE clause
            ' Table = iTempSynch

            Dim asWhereClause As New List(Of String)
            For Each sqlCurrParam As SqlParameter In aspParams
                ' The parameter name doubles as the column name, so "@JobID" becomes the condition
                ' on [JobID]. Each name must carry a leading @ and match a column of iTempSynch
                ' exactly, or the server rejects the query.
                If Not sqlCurrParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlCurrParam.ParameterName)
                End If
                If TypeOf sqlCurrParam.Value Is String Then
                    ' A string value is compared with LIKE, so % and _ in it act as wildcards and
                    ' a value without them matches exactly. For example, @SerialNumber = "AB%"
                    ' selects every serial number starting with AB.
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] LIKE " & sqlCurrParam.ParameterName)
                Else
                    ' Any non-string value, DBNull included, is compared with equality. Under the
                    ' ANSI_NULLS setting that SqlClient uses by default, a comparison with NULL
                    ' matches no row.
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] = " & sqlCurrParam.ParameterName)
                End If
            Next sqlCurrParam

            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"
            Dim sql As String = strSelect
            If asWhereClause.Count > 0 Then
                ' With no parameters no WHERE is added and every row is returned. With several
                ' parameters all conditions must hold, e.g. "WHERE [JobID] = @JobID AND
                ' [SerialNumber] LIKE @SerialNumber".
                sql += " WHERE " + Join(asWhereClause.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(sql, scConnection)
                ' A SqlParameter can belong to only one parameter collection, and the passed
                ' objects stay attached to this command. Passing the same instances to a second
                ' call throws, so each call needs fresh parameter objects.
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New clsDsiTempSynch
                    ' Filling by the name "iTempSynch" puts the rows into the typed table of that
                    ' name in clsDsiTempSynch, and another name would add a separate untyped
                    ' table. Fill opens a closed connection and closes it again afterwards, but
                    ' leaves an already open connection open.
                    da.Fill(ds, "iTempSynch")

                    Return ds
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            ' A ThreadAbortException is rethrown as it is, so the abort keeps its own type instead
            ' of becoming an ApplicationException. Every other failure is wrapped with the table
            ' name, and the original is kept as InnerException.
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataSetLikeSort"

    ''' <summary>
    ''' Fetches a DataSet for table iTempSynch by passing an array of SqlParameters
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause</param>
    ''' <param name="scConnection">A Connection object</param>
    ''' <param name="aspParams">An array of SqlParameters</param>
    ''' <returns>A DataSet object</returns>
    ''' <seealso cref="GetDataSet"/><seealso cref="GetRecord"/><seealso cref="GetDataTable"/><seealso cref="GetDataSetLike"/>
    ''' <remarks>Fields comparison to string type parameters is done with the LIKE operator.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempSynch
        Try
            ' This function returns a typed DataSet based on 
            ' the WHERE clause and the ORDER BY clause
            ' Table = iTempSynch

            Dim asWhereClause As New List(Of String)
            ' This builds the same WHERE rules as GetDataSetLike: LIKE for strings and equality
            ' for everything else.
            For Each sqlCurrParam As SqlParameter In aspParams
                If Not sqlCurrParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlCurrParam.ParameterName)
                End If
                If TypeOf sqlCurrParam.Value Is String Then
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] LIKE " & sqlCurrParam.ParameterName)
                Else
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] = " & sqlCurrParam.ParameterName)
                End If
            Next sqlCurrParam

            ' Only column names, brackets, commas, dots and sort keywords are allowed in the ORDER BY clause
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"
            Dim sql As String = strSelect
            ' With no parameters the whole table is read and only the sort applies.
            If asWhereClause.Count > 0 Then
                sql += " WHERE " + Join(asWhereClause.ToArray, " AND ")
            End If
            ' A Nothing or empty strOrderBy passes the check but leaves a bare ORDER BY. The
            ' server then rejects the statement and the caller gets the wrapped
            ' ApplicationException.
            sql += " ORDER BY " + strOrderBy

            Using cmd As New SqlCommand(sql, scConnection)
                ' The parameters are added after the SQL text is fixed, and each @name in the
                ' WHERE text finds its value here by name.
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New clsDsiTempSynch
                    da.Fill(ds, "iTempSynch")

                    Return ds
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataSet"

    ''' <summary>
    ''' Fetches a DataSet for table iTempSynch by passing the primary key(s)
    ''' </summary>
    ''' <param name="scConnection">A Connection object</param>
    ''' <returns>A DataSet object</returns>
    ''' <seealso cref="GetRecord"/><seealso cref="GetDataTable"/><seealso cref="GetDataSetSort"/>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidTempSynchID As Guid) As clsDsiTempSynch
        Try
            ' This function returns a typed DataSet based on 
            ' its primary key (or unique fields)
            ' Table = iTempSynch

            ' Query SQL with parameters
            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID"

            ' The key is the only filter, so the typed table holds at most one row when
            ' TempSynchID is the primary key. An unknown key leaves the table empty rather than
            ' throwing.
            Using cmd As New SqlCommand(strSelect, scConnection)

                ' Populate Select command parameters
                cmd.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)

                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New clsDsiTempSynch
                    da.Fill(ds, "iTempSynch")

                    Return ds
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataSetSort"

    ''' <summary>
    ''' Fetches a DataSet for table iTempSynch by passing the primary key(s)
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause</param>
    ''' <param name="scConnection">A Connection object</param>
    ''' <returns>A DataSet object</returns>
    ''' <seealso cref="GetRecord"/><seealso cref="GetDataTable"/><seealso cref="GetDataSet"/>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidTempSynchID As Guid) As clsDsiTempSynch
        Try
            ' This function returns a typed DataSet based on 
            ' its primary key (or unique fields)
            ' Table = iTempSynch

            ' Only column names, brackets, commas, dots and sort keywords are allowed in the ORDER BY clause
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' Query SQL with parameters
            Dim strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID ORDER BY " + strOrderBy

            Using cmd As New SqlCommand(strSelect, scConnection)

                ' Populate Select command parameters
                cmd.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)

                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New clsDsiTempSynch
                    da.Fill(ds, "iTempSynch")

                    Return ds
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetRecord"

    ''' <summary>
    ''' Fetches one record from iTempSynch by passing the primary key(s)
    ''' </summary>
    ''' <param name="scConnection">A Connection object</param>
    ''' <returns>A DataSet object</returns>
    ''' <seealso cref="GetDataSet"/><seealso cref="GetDataTable"/>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidTempSynchID As Guid) As clsDsiTempSynch
        Try
            ' This function returns a typed DataSet based on 
            ' its primary key (or unique fields)
            ' Table = iTempSynch

            ' Query SQL with parameters
            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID"

            ' This has the same query and result as GetDataSet by key; only the method name in the
            ' error message differs.
            Using cmd As New SqlCommand(strSelect, scConnection)

                ' Populate Select command parameters
                cmd.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)

                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New clsDsiTempSynch
                    da.Fill(ds, "iTempSynch")

                    Return ds
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetRecord: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches one record from iTempSynch by passing an array of SqlParameters
    ''' </summary>
    ''' <param name="scConnection">A Connection object</param>
    ''' <param name="aspParams">An array of SqlParameters</param>
    ''' <returns>A DataSet object</returns>
    ''' <seealso cref="GetDataTable"/>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempSynch
        Try
            ' This function returns a typed DataSet based on 
            ' the WHERE clause 
            ' Table = iTempSynch

            Dim asWhereClause As New List(Of String)
            For Each sqlCurrParam As SqlParameter In aspParams
                If Not sqlCurrParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlCurrParam.ParameterName)
                End If
                ' Unlike the Like variants, every value here is compared with equality, so % and _
                ' in a string are matched literally. Despite the method name, every matching row
                ' is returned, not only one.
                asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] = " & sqlCurrParam.ParameterName)
            Next sqlCurrParam

            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"
            Dim sql As String = strSelect
            If asWhereClause.Count > 0 Then
                sql += " WHERE " + Join(asWhereClause.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(sql, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New clsDsiTempSynch
                    da.Fill(ds, "iTempSynch")

                    Return ds
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetRecord: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetRecordLike"

    ''' <summary>
    ''' Fetches one record from iTempSynch by passing an array of SqlParameters
    ''' </summary>
    ''' <param name="scConnection">A Connection object</param>
    ''' <param name="aspParams">An array of SqlParameters</param>
    ''' <returns>A DataSet object</returns>
    ''' <seealso cref="GetRecord"/><seealso cref="GetDataSet"/><seealso cref="GetDataTable"/>
    ''' <remarks>Fields comparison to string type parameters is done with the LIKE operator.</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempSynch
        Try
            ' This function returns a typed DataSet based on 
            ' the WHERE clause
            ' Table = iTempSynch

            Dim asWhereClause As New List(Of String)
            ' This builds the same rules as GetDataSetLike, and all matches are returned despite
            ' the method name.
            For Each sqlCurrParam As SqlParameter In aspParams
                If Not sqlCurrParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlCurrParam.ParameterName)
                End If
                If TypeOf sqlCurrParam.Value Is String Then
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] LIKE " & sqlCurrParam.ParameterName)
                Else
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] = " & sqlCurrParam.ParameterName)
                End If
            Next sqlCurrParam

            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"
            Dim sql As String = strSelect
            If asWhereClause.Count > 0 Then
                sql += " WHERE " + Join(asWhereClause.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(sql, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using da As New SqlDataAdapter(cmd)
                    Dim ds As New clsDsiTempSynch
                    da.Fill(ds, "iTempSynch")

                    Return ds
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetRecord: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

#Region "Fill Methods for Fetching Data Rows"

#Region "GetDataRow"

    ''' <summary>
    ''' Create and fill a single clsDriTempSynch object to represent the matching row in the iTempSynch table.
    ''' If no matching row found, return Nothing.
    ''' </summary>
    ''' <param name="scConnection">An active connection object for the desired database instance</param>
    ''' <param name="stTransaction">Set to Nothing for a read-only operation not intended to update the database</param>
    ''' <returns>One-row object, or Nothing if no row exists in the database</returns>
    ''' <remarks>Select * is not supported because the table or view definition may change.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTempSynch.clsDriTempSynch
        Dim drTempSynch As clsDbiTempSynch.clsDriTempSynch = Nothing
        ' Query SQL Statement -- Note no WHERE clause
        Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"
        Try

            ' When the connection has an open transaction, SqlClient requires the command to carry
            ' that transaction. Passing Nothing works only when no transaction is open.
            Using cmd As New SqlCommand(strSelect, scConnection, stTransaction)

                ' no parameters to add

                Using da As New SqlDataAdapter(cmd)

                    Using dtTempSynch As New clsDbiTempSynch.clsDtiTempSynch
                        da.Fill(dtTempSynch)

                        ' Extract strongly-typed row object from the table, as long as it isn't empty
                        If dtTempSynch.Rows.Count > 0 Then
                            ' Rows created by the typed table are clsDriTempSynch rows, so the
                            ' cast holds. With no WHERE and no ORDER BY, which row comes first is
                            ' left to the server.
                            drTempSynch = CType(dtTempSynch.Rows(0), clsDbiTempSynch.clsDriTempSynch)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
        Return drTempSynch

    End Function

    ''' <summary>
    ''' Create and fill a single clsDriTempSynch object to represent the matching row in the iTempSynch table.
    ''' If no matching row found, return Nothing.
    ''' </summary>
    ''' <param name="scConnection">An active connection object for the desired database instance</param>
    ''' <param name="stTransaction">Set to Nothing for a read-only operation not intended to update the database</param>
    ''' <param name="aspParams">An array of SqlParameter objects (1 or more) to query against</param>
    ''' <returns>One-row object, or Nothing if no row exists in the database</returns>
    ''' <remarks>If no parameters are passed, then the operation will return whichever row is first in the database.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTempSynch.clsDriTempSynch
        Dim drTempSynch As clsDbiTempSynch.clsDriTempSynch = Nothing
        Try
            ' Dynamically build configurable portion of query SQL
            Dim asWhereClause As New List(Of String)
            ' The same name-to-column rule applies here, but only equality is used, so wildcards
            ' in string values are not expanded.
            For Each sqlCurrParam As SqlParameter In aspParams
                If Not sqlCurrParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlCurrParam.ParameterName)
                End If
                asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] = " & sqlCurrParam.ParameterName)
            Next sqlCurrParam

            ' Construct final complete SQL statement
            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"
            Dim strSQL As String = strSelect
            ' With an empty parameter list the first row of the whole table is returned, and
            ' Nothing is returned only when the table is empty.
            If asWhereClause.Count > 0 Then
                strSQL += " WHERE " + Join(asWhereClause.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add passed-in parameters
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)

                    Using dtTempSynch As New clsDbiTempSynch.clsDtiTempSynch
                        da.Fill(dtTempSynch)

                        ' Extract strongly-typed object from the table, as long as it isn't empty
                        If dtTempSynch.Rows.Count > 0 Then
                            ' Only the first matching row is returned and any further matches are
                            ' dropped. Without an ORDER BY, which match comes first is not
                            ' defined.
                            drTempSynch = CType(dtTempSynch.Rows(0), clsDbiTempSynch.clsDriTempSynch)
                        End If
                    End Using
                End Using
            End Using

            ' Nothing is returned when the filter matched no row, which includes an empty table
            ' when no parameters were passed.
            Return drTempSynch

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Create and fill a single clsDriTempSynch object to represent the matching row in the iTempSynch table.
    ''' If no matching row found, return Nothing.
    ''' </summary>
    ''' <param name="scConnection">An active connection object for the desired database instance</param>
    ''' <param name="stTransaction">Set to Nothing for a read-only operation not intended to update the database</param>
    ''' <param name="aspParams">An array of SqlParameter objects (1 or more) to query against</param>
    ''' <returns>One-row object, or Nothing if no row exists in the database</returns>
    ''' <remarks>Equality comparison to string type parameters is done with the LIKE operator.</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTempSynch.clsDriTempSynch
        Dim drTempSynch As clsDbiTempSynch.clsDriTempSynch = Nothing
        Try
            ' Dynamically build configurable portion of query SQL
            Dim asWhereClause As New List(Of String)
            ' This is the same parameter check as in GetDataSetLike. String values use LIKE and
            ' all other values use equality.
            For Each sqlCurrParam As SqlParameter In aspParams
                If Not sqlCurrParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlCurrParam.ParameterName)
                End If
                If TypeOf sqlCurrParam.Value Is String Then
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] LIKE " & sqlCurrParam.ParameterName)
                Else
                    asWhereClause.Add("[" & sqlCurrParam.ParameterName.Trim("@"c) & "] = " & sqlCurrParam.ParameterName)
                End If
            Next sqlCurrParam

            ' Construct final complete SQL statement
            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"
            Dim strSQL As String = strSelect
            If asWhereClause.Count > 0 Then
                strSQL += " WHERE " + Join(asWhereClause.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add passed-in parameters
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)

                    Using dtTempSynch As New clsDbiTempSynch.clsDtiTempSynch
                        da.Fill(dtTempSynch)

                        ' Extract strongly-typed object from the table, as long as it isn't empty
                        If dtTempSynch.Rows.Count > 0 Then
                            ' Only the first match is kept, so a broad LIKE pattern can silently
                            ' pick one of many rows.
                            drTempSynch = CType(dtTempSynch.Rows(0), clsDbiTempSynch.clsDriTempSynch)
                        End If
                    End Using
                End Using
            End Using

            Return drTempSynch

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Create and fill a single clsDriTempSynch object to represent the matching row in the iTempSynch table.
    ''' If no matching row found, return Nothing.
    ''' </summary>
    ''' <param name="scConnection">An active connection object for the desired database instance</param>
    ''' <param name="stTransaction">Set to Nothing for a read-only operation not intended to update the database</param>
    ''' <returns>One-row object, or Nothing if no row exists in the database</returns>
    ''' <remarks>Select * is not supported because the table or view definition may change.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTempSynchID As Guid) As clsDbiTempSynch.clsDriTempSynch
        Dim drTempSynch As clsDbiTempSynch.clsDriTempSynch = Nothing
        ' Query SQL Statement
        Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID"
        Try

            ' This fetches by key only, and Nothing is returned when the key has no row.
            Using cmd As New SqlCommand(strSelect, scConnection, stTransaction)

                ' Populate select command parameters
                cmd.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)

                Using da As New SqlDataAdapter(cmd)

                    Using dtTempSynch As New clsDbiTempSynch.clsDtiTempSynch
                        da.Fill(dtTempSynch)

                        ' Extract strongly-typed row object from the table, as long as it isn't empty
                        If dtTempSynch.Rows.Count > 0 Then
                            drTempSynch = CType(dtTempSynch.Rows(0), clsDbiTempSynch.clsDriTempSynch)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
        ' The return sits after the Try so that Nothing reaches the caller when no row matched. A
        ' failed query throws instead of returning Nothing.
        Return drTempSynch

    End Function

#End Region

#End Region

#Region "Fill Methods for Fetching DataTables"

    ''' <summary>
    ''' Create and fill a clsDtiTempSynch object to represent the matching rows in the iTempSynch table.
    ''' </summary>
    ''' <param name="scConnection">An active connection object for the desired database instance</param>
    ''' <param name="stTransaction">Set to Nothing for a read-only operation not intended to update the database</param>
    ''' <returns>A DataTable object</returns>
    ''' <remarks>Select * is not supported because the table or view definition may change.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTempSynch.clsDtiTempSynch
        Try
            ' Query SQL Statement
            Const strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            Using cmd As New SqlCommand(strSelect, scConnection, stTransaction)

                Using da As New SqlDataAdapter(cmd)
                    ' The table holds every row of iTempSynch and is empty when none exist. It is
                    ' returned undisposed, so the caller owns it.
                    Dim dt As New clsDbiTempSynch.clsDtiTempSynch
                    da.Fill(dt)

                    Return dt
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Create and fill a clsDtiTempSynch object to represent the matching rows in the iTempSynch table.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the column name to sort by</param>
    ''' <param name="scConnection">An active connection object for the desired database instance</param>
    ''' <param name="stTransaction">Set to Nothing for a read-only operation not intended to update the database</param>
    ''' <returns>A DataTable object</returns>
    ''' <remarks>Select * is not supported because the table or view definition may change.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTempSynch.clsDtiTempSynch
        Try
            ' Only column names, brackets, commas, dots and sort keywords are allowed in the ORDER BY clause
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' Query SQL Statement
            Dim strSelect As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] ORDER BY " + strOrderBy

            Using cmd As New SqlCommand(strSelect, scConnection, stTransaction)

                Using da As New SqlDataAdapter(cmd)
                    Dim dt As New clsDbiTempSynch.clsDtiTempSynch
                    da.Fill(dt)

                    Return dt
                End Using
            End Using

        Catch ex As ThreadAbortException             ' Handled Exception
            Throw
        Catch ex As Exception       ' Unhandled Exceptions
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

#End Region


End Class
