Imports System.Data.SqlClient
Imports System.Threading
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInvoice


#Region "Public Methods"


#Region "iInvoice"


    ''' <summary>
    ''' Fills a <see cref="clsDtiInvoice">data table</see> with information 
    ''' from the iInvoice table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to the SQL Server.
    ''' </param>
    ''' <returns>
    ''' <see cref="clsDtiInvoice">Data table</see> containing information 
    ''' retrieved from the iInvoice table.
    ''' </returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiInvoice
        ' Fill opens scConnection if it is closed and closes it again afterward. A connection
        ' passed in already open is left open. The returned table holds its rows in memory and
        ' does not need the connection once Fill returns.
        Try
            ' Create the command string.
            Const cStrCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Create the command.
            Using scmdSelect As New SqlCommand(cStrCommand, scConnection)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Returns the same rows as the unfiltered GetDataTable, ordered by strOrderBy as checked by
    ''' GetOrderByClause. An invalid or empty sort string throws before any command is created and
    ''' reaches the caller as an ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiInvoice
        Try
            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]" _
                            & " ORDER BY " & GetOrderByClause(strOrderBy))
            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Fills a <see cref="clsDtiInvoice">data table</see> with information
    ''' from the iInvoice table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to the SQL Server.
    ''' </param>
    ''' <param name="aspParams">
    ''' A variable list of <see cref="SqlParameter">parameters</see> to 
    ''' filter the select by.
    ''' </param>
    ''' <returns>
    ''' <see cref="clsDtiInvoice">Data table</see> containing information 
    ''' retrieved from the database.
    ''' </returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
                    , ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        ' The parameters are attached to the command only after the command text has been built. A
        ' SqlParameter can belong to only one command's parameter collection, so callers need
        ' fresh parameter objects for each call.
        Try
            ' Each parameter becomes one "[Column] = @Column" test, with the column name taken
            ' from the parameter name. Example: a parameter "@JobID" yields "[JobID] = @JobID".
            ' The tests are joined with AND, so a row must satisfy every one of them.
            Dim lstCriteria As New List(Of String)

            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Parse parameter list.
            For Each spm As SqlParameter In aspParams
                ' Check for name prefix.
                If (Not spm.ParameterName.StartsWith("@")) Then
                    ' This exception is raised inside the Try, so the Catch below wraps it again.
                    ' Callers see the outer "Error retrieving data" message with this one
                    ' appended.
                    Throw New ApplicationException("Parameter name missing leading '@'." _
                                & " Parameter: " _
                                & spm.ParameterName)
                End If
                ' Add to list.
                lstCriteria.Add("[" & spm.ParameterName.Trim("@"c) _
                            & "] = " & spm.ParameterName)
            Next
            ' Add filters to query if any.
            If (lstCriteria.Count > 0) Then
                ' With no parameters, no WHERE is added and every row in iInvoice is returned.
                strCommand = (strCommand _
                            & (" WHERE " _
                            & Join(lstCriteria.ToArray(), " AND ")))
            End If
            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the parameters.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Filters exactly as the parameter overload of GetDataTable does, then orders the rows by
    ''' strOrderBy. The sort text is checked by GetOrderByClause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection _
                    , ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        Try
            ' The criteria are built from the parameter names before the sort is applied, and the
            ' parameter values are attached to the command after the text is complete.
            Dim lstCriteria As New List(Of String)

            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Parse parameter list.
            For Each spm As SqlParameter In aspParams
                ' Check for name prefix.
                If (Not spm.ParameterName.StartsWith("@")) Then
                    ' This is wrapped again by the Catch below, like every other failure in this
                    ' method.
                    Throw New ApplicationException("Parameter name missing leading '@'." _
                                & " Parameter: " _
                                & spm.ParameterName)
                End If
                ' Add to list.
                lstCriteria.Add("[" & spm.ParameterName.Trim("@"c) _
                            & "] = " & spm.ParameterName)
            Next
            ' Add filters to query if any.
            If (lstCriteria.Count > 0) Then
                ' With no parameters, no WHERE is added and the sort applies to every row.
                strCommand = (strCommand _
                            & (" WHERE " _
                            & Join(lstCriteria.ToArray(), " AND ")))
            End If
            ' ORDER BY must follow the WHERE clause in the statement, so it is appended only after
            ' the filters.
            strCommand = strCommand & " ORDER BY " & GetOrderByClause(strOrderBy)

            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the parameters.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Fills a <see cref="clsDtiInvoice">data table</see> with information
    ''' from the iInvoice table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to the SQL Server.
    ''' </param>
    ''' <param name="aspParams">
    ''' A variable list of <see cref="SqlParameter">parameters</see> to 
    ''' filter the select by.
    ''' </param>
    ''' <returns>
    ''' <see cref="clsDtiInvoice">Data table</see> containing information 
    ''' retrieved from the database.
    ''' </returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection _
                    , ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        Try
            ' A parameter whose Value is a String is compared with LIKE, so the caller supplies
            ' any '%' or '_' wildcards in the value itself. Other values use '=', including
            ' Nothing and DBNull, which are not String. Example: "@InvoiceDescription" holding
            ' "%bolt%" yields "[InvoiceDescription] LIKE @InvoiceDescription", while "@JobID"
            ' holding a Guid yields "[JobID] = @JobID".
            Dim lstCriteria As New List(Of String)

            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Parse parameter list.
            For Each spm As SqlParameter In aspParams
                ' Check for name prefix.
                If (Not spm.ParameterName.StartsWith("@")) Then
                    ' This is wrapped again by the Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'." _
                                & " Parameter: " _
                                & spm.ParameterName)
                End If
                ' Add to list.
                ' Check for a string value.
                If (TypeOf (spm.Value) Is String) Then
                    ' Use LIKE operator.
                    lstCriteria.Add("[" _
                                & spm.ParameterName.Trim("@"c) _
                                & "] LIKE " _
                                & spm.ParameterName)
                Else
                    ' Use equivalence.
                    lstCriteria.Add("[" _
                                & spm.ParameterName.Trim("@"c) _
                                & "] = " _
                                & spm.ParameterName)
                End If
            Next
            ' Add filters to query if any.
            If (lstCriteria.Count > 0) Then
                ' With no parameters, no WHERE is added and every row is returned.
                strCommand = (strCommand _
                            & (" WHERE " _
                            & Join(lstCriteria.ToArray(), " AND ")))
            End If
            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the parameters.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Chooses LIKE or '=' for each parameter as GetDataTableLike does, then orders the rows by
    ''' strOrderBy as checked by GetOrderByClause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection _
                    , ByVal ParamArray aspParams() As SqlParameter) As clsDtiInvoice
        Try
            ' The comparison operator is chosen per parameter from the runtime type of its Value,
            ' not from the column type.
            Dim lstCriteria As New List(Of String)

            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Parse parameter list.
            For Each spm As SqlParameter In aspParams
                ' Check for name prefix.
                If (Not spm.ParameterName.StartsWith("@")) Then
                    ' This is wrapped again by the Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'." _
                                & " Parameter: " _
                                & spm.ParameterName)
                End If
                ' Add to list.
                ' Check for a string value.
                If (TypeOf (spm.Value) Is String) Then
                    ' Use LIKE operator.
                    lstCriteria.Add("[" _
                                & spm.ParameterName.Trim("@"c) _
                                & "] LIKE " _
                                & spm.ParameterName)
                Else
                    ' Use equivalence.
                    lstCriteria.Add("[" _
                                & spm.ParameterName.Trim("@"c) _
                                & "] = " _
                                & spm.ParameterName)
                End If
            Next
            ' Add filters to query if any.
            If (lstCriteria.Count > 0) Then
                strCommand = (strCommand _
                            & (" WHERE " _
                            & Join(lstCriteria.ToArray(), " AND ")))
            End If
            ' ORDER BY must follow the WHERE clause, so it is appended only after the filters.
            strCommand = strCommand & " ORDER BY " & GetOrderByClause(strOrderBy)

            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the parameters.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Fills a <see cref="clsDtiInvoice">data table</see> with information
    ''' from the iInvoice table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to the SQL Server.
    ''' </param>
    ''' <param name="guidInvoiceID">
    ''' The primary key of the iInvoice table.
    ''' </param>
    ''' <returns>
    ''' <see cref="clsDtiInvoice">Data table</see> containing information
    ''' retrieved from the iInvoice table.
    ''' </returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
                    , ByVal guidInvoiceID As Guid) As clsDtiInvoice
        ' The key is passed as a parameter, and its SQL type is inferred from the Guid. When no
        ' row matches, the result is an empty table, not Nothing, because the table is created
        ' before Fill.
        Try
            ' Create the command string.
            Const cStrCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]" _
                            & " WHERE [InvoiceID] = @InvoiceID")
            ' Create the command.
            Using scmdSelect As New SqlCommand(cStrCommand, scConnection)
                ' Add the primary key select.
                scmdSelect.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Looks up rows by key as the Guid overload of GetDataTable does, then orders them by
    ''' strOrderBy. The sort is validated before the command is created, so a bad sort string throws
    ''' even when the key exists.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection _
            , ByVal guidInvoiceID As Guid) As clsDtiInvoice
        Try
            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]" _
                            & " WHERE [InvoiceID] = @InvoiceID" _
                            & " ORDER BY " & GetOrderByClause(strOrderBy))
            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the primary key select.
                scmdSelect.Parameters.AddWithValue("@InvoiceID", guidInvoiceID)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data table.
                    Dim dtiInvoice As New clsDtiInvoice()
                    ' Load the table.
                    sdaSelect.Fill(dtiInvoice)
                    ' Return the results.
                    Return dtiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataTable" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Fills a <see cref="clsDsiInvoice.tblInvoice">data table</see> with 
    ''' information from the iInvoice table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to the SQL Server.
    ''' </param>
    ''' <returns>
    ''' <see cref="clsDsiInvoice.tblInvoice">Data table</see> containing 
    ''' information retrieved from the database.
    ''' </returns>
    ''' <remarks>
    ''' The table name in the dataset is the same as the table name in 
    ''' the database.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) _
    As clsDsiInvoice
        ' The rows go into the data set's table named "iInvoice", matched by that name. The
        ' returned data set holds them in memory and does not need the connection once Fill
        ' returns.
        Try
            ' Create the command string.
            Const cStrCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Create the command.
            Using scmdSelect As New SqlCommand(cStrCommand, scConnection)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data set.
                    Dim dsiInvoice As New clsDsiInvoice
                    ' Load the table.
                    sdaSelect.Fill(dsiInvoice, "iInvoice")
                    ' Return the results.
                    Return dsiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataSet" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Returns the same data set as the unfiltered GetDataSet, with rows ordered by strOrderBy as
    ''' checked by GetOrderByClause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) _
    As clsDsiInvoice
        Try
            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]" _
                            & " ORDER BY " & GetOrderByClause(strOrderBy))
            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data set.
                    Dim dsiInvoice As New clsDsiInvoice
                    ' Load the table.
                    sdaSelect.Fill(dsiInvoice, "iInvoice")
                    ' Return the results.
                    Return dsiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataSet" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Fills a <see cref="clsDsiInvoice.tblInvoice">data table</see> with 
    ''' information from the iInvoice table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to the SQL Server.
    ''' </param>
    ''' <param name="aspParams">
    ''' A variable list of <see cref="SqlParameter">parameters</see> to 
    ''' filter the select by.
    ''' </param>
    ''' <returns>
    ''' <see cref="clsDsiInvoice.tblInvoice">Data table</see> containing 
    ''' information retrieved from the database.
    ''' </returns>
    ''' <remarks>
    ''' The table name in the dataset is the same as the table name in 
    ''' the database.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection _
                    , ByVal ParamArray aspParams() As SqlParameter) _
    As clsDsiInvoice
        ' Parameters must be new objects for each call, since each SqlParameter can belong to only
        ' one command's collection.
        Try
            ' Each parameter becomes "[Column] = @Column", and the tests are joined with AND,
            ' exactly as in the data table version.
            Dim lstCriteria As New List(Of String)

            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Parse parameter list.
            For Each spm As SqlParameter In aspParams
                ' Check for name prefix.
                If (Not spm.ParameterName.StartsWith("@")) Then
                    ' This is wrapped again by the Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'." _
                                & " Parameter: " _
                                & spm.ParameterName)
                End If
                ' Add to list.
                lstCriteria.Add("[" & spm.ParameterName.Trim("@"c) _
                            & "] = " & spm.ParameterName)
            Next
            ' Add filters to query if any.
            If (lstCriteria.Count > 0) Then
                ' With no parameters, no WHERE is added and every row is loaded.
                strCommand = (strCommand _
                            & (" WHERE " _
                            & Join(lstCriteria.ToArray(), " AND ")))
            End If
            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the parameters.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data set.
                    Dim dsiInvoice As New clsDsiInvoice
                    ' Load the table.
                    sdaSelect.Fill(dsiInvoice, "iInvoice")
                    ' Return the results.
                    Return dsiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataSet" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Filters as the parameter overload of GetDataSet does, then orders the rows by strOrderBy as
    ''' checked by GetOrderByClause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection _
                    , ByVal ParamArray aspParams() As SqlParameter) _
    As clsDsiInvoice
        Try
            Dim lstCriteria As New List(Of String)

            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Parse parameter list.
            For Each spm As SqlParameter In aspParams
                ' Check for name prefix.
                If (Not spm.ParameterName.StartsWith("@")) Then
                    ' This is wrapped again by the Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'." _
                                & " Parameter: " _
                                & spm.ParameterName)
                End If
                ' Add to list.
                lstCriteria.Add("[" & spm.ParameterName.Trim("@"c) _
                            & "] = " & spm.ParameterName)
            Next
            ' Add filters to query if any.
            If (lstCriteria.Count > 0) Then
                strCommand = (strCommand _
                            & (" WHERE " _
                            & Join(lstCriteria.ToArray(), " AND ")))
            End If
            ' ORDER BY must follow the WHERE clause, so it is appended only after the filters.
            strCommand = strCommand & " ORDER BY " & GetOrderByClause(strOrderBy)

            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the parameters.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data set.
                    Dim dsiInvoice As New clsDsiInvoice
                    ' Load the table.
                    sdaSelect.Fill(dsiInvoice, "iInvoice")
                    ' Return the results.
                    Return dsiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataSet" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' Fills a <see cref="clsDsiInvoice.tblInvoice">data table</see> with 
    ''' information from the iInvoice table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to the SQL Server.
    ''' </param>
    ''' <param name="aspParams">
    ''' A variable list of <see cref="SqlParameter">parameters</see> to 
    ''' filter the select by.
    ''' </param>
    ''' <returns>
    ''' <see cref="clsDsiInvoice.tblInvoice">Data table</see> containing 
    ''' information retrieved from the database.
    ''' </returns>
    ''' <remarks>
    ''' The table name in the dataset is the same as the table name in 
    ''' the database.
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection _
                    , ByVal ParamArray aspParams() As SqlParameter) _
    As clsDsiInvoice
        ' Chooses LIKE or '=' for each parameter as GetDataTableLike does, but loads the rows into
        ' the data set's "iInvoice" table.
        Try
            ' String values use LIKE with caller-supplied wildcards. Any other value, including
            ' Nothing and DBNull, uses '='.
            Dim lstCriteria As New List(Of String)

            ' Create the command string.
            Dim strCommand As String = ("SELECT " _
                            & "[InvoiceID], " _
                            & "[InvoiceDate], " _
                            & "[InvoiceNumber], " _
                            & "[InvoiceLine], " _
                            & "[InvoiceDescription], " _
                            & "[InvoiceQuantity], " _
                            & "[InvoiceAmount], " _
                            & "[JobID], " _
                            & "[ContactID], " _
                            & "[InvoiceOrderNumber] " _
                            & "FROM [iInvoice]")
            ' Parse parameter list.
            For Each spm As SqlParameter In aspParams
                ' Check for name prefix.
                If (Not spm.ParameterName.StartsWith("@")) Then
                    ' This is wrapped again by the Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'." _
                                & " Parameter: " _
                                & spm.ParameterName)
                End If
                ' Add to list.
                ' Check for a string value.
                If (TypeOf (spm.Value) Is String) Then
                    ' Use LIKE operator.
                    lstCriteria.Add("[" _
                                & spm.ParameterName.Trim("@"c) _
                                & "] LIKE " _
                                & spm.ParameterName)
                Else
                    ' Use equivalence.
                    lstCriteria.Add("[" _
                                & spm.ParameterName.Trim("@"c) _
                                & "] = " _
                                & spm.ParameterName)
                End If
            Next
            ' Add filters to query if any.
            If (lstCriteria.Count > 0) Then
                ' With no parameters, no WHERE is added and every row is loaded.
                strCommand = (strCommand _
                            & (" WHERE " _
                            & Join(lstCriteria.ToArray(), " AND ")))
            End If
            ' Create the command.
            Using scmdSelect As New SqlCommand(strCommand, scConnection)
                ' Add the parameters.
                scmdSelect.Parameters.AddRange(aspParams)
                ' Create the data adapter.
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Create the data set.
                    Dim dsiInvoice As New clsDsiInvoice
                    ' Load the table.
                    sdaSelect.Fill(dsiInvoice, "iInvoice")
                    ' Return the results.
                    Return dsiInvoice
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' This kludge fixes a new "feature" in .NET 2.0 that 
            ' throws a ThreadAbortException when a Response.Redirect() 
            ' is issued.
            Throw
        Catch ex As Exception
            ' Embelish the exception and re-throw.
            Throw New ApplicationException(("clsDbiInvoice.GetDataSet" _
                        & ": Error retrieving data from table ""iInvoice""" _
                        & ": " & ex.Message), ex)
        End Try
    End Function


    ''' <summary>
    ''' These are the sortable columns, and they mirror the SELECT list used by every query in this
    ''' class. A column added to those queries cannot be sorted on until it is also added here.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = {"InvoiceID", "InvoiceDate", _
                    "InvoiceNumber", "InvoiceLine", "InvoiceDescription", "InvoiceQuantity", _
                    "InvoiceAmount", "JobID", "ContactID", "InvoiceOrderNumber"}


    ''' <summary>
    ''' Turns a caller's sort text into an ORDER BY list whose column names come only from
    ''' astrSortColumns and whose directions are only ASC or DESC, so no caller text is copied into
    ''' the SQL. Terms are separated by commas, and each is a column with an optional direction.
    ''' Example: "invoicedate desc, [iInvoice].[JobID]" becomes "[InvoiceDate] DESC, [JobID]". Any
    ''' bad term throws ArgumentException, which the calling methods wrap in an
    ''' ApplicationException.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        Dim lstTerms As New List(Of String)
        ' Splitting "" or a list with a trailing or doubled comma gives an empty term, which fails
        ' the length check below. An empty sort string is therefore rejected rather than producing
        ' a bare ORDER BY. A Nothing argument fails here with a NullReferenceException.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Runs of spaces, tabs and line breaks count as one separator, so "InvoiceDate   DESC"
            ' gives two parts. A name holding a space, such as "Invoice Date", also gives two
            ' parts and then fails the direction check.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                            StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts means an empty term. Three or more parts means extra words after the
            ' direction, such as "InvoiceDate DESC X".
            If (astrParts.Length < 1 OrElse astrParts.Length > 2) Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' LastIndexOf treats everything before the final dot as the qualifier.
            ' "[iInvoice].[JobID]" and "iInvoice.JobID" pass, but "dbo.iInvoice.JobID" leaves
            ' "dbo.iInvoice" as the qualifier and is rejected.
            Dim iDot As Integer = strColumn.LastIndexOf("."c)
            If (iDot >= 0) Then
                ' Only the bare table name is accepted as a qualifier, matched without regard to
                ' case. Trim strips brackets only at the two ends, so "[dbo].[iInvoice]" becomes
                ' "dbo].[iInvoice" and fails.
                If (Not String.Equals(strColumn.Substring(0, iDot).Trim("["c, "]"c), "iInvoice", StringComparison.OrdinalIgnoreCase)) Then
                    Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
                End If
                strColumn = strColumn.Substring(iDot + 1)
            End If
            ' Trim removes every leading and trailing bracket, so "[[JobID]]" also matches.
            strColumn = strColumn.Trim("["c, "]"c)
            ' The match ignores case, but the emitted name is strMatch from the list. The SQL
            ' therefore always carries the listed spelling, whatever casing the caller used.
            Dim strMatch As String = Array.Find(astrSortColumns, _
                            Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If (strMatch Is Nothing) Then
                Throw New ArgumentException("Invalid sort column: " & strColumn)
            End If
            ' Brackets are put back around the listed name, in the same style as the SELECT lists
            ' quote their columns.
            Dim strSort As String = "[" & strMatch & "]"
            If (astrParts.Length = 2) Then
                ' Upper-casing with the invariant culture lets "desc" or "Asc" through. It also
                ' keeps the check independent of the current culture.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If (strDirection <> "ASC" AndAlso strDirection <> "DESC") Then
                    Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
                End If
                ' A term with no direction word is emitted without one, and the server's default
                ' ascending order applies to it.
                strSort = strSort & " " & strDirection
            End If
            lstTerms.Add(strSort)
        Next
        ' Terms keep the caller's order, which sets sort priority: the first term is the primary
        ' sort and later ones only break ties.
        Return Join(lstTerms.ToArray(), ", ")
    End Function

#End Region


#End Region


End Class
