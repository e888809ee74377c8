' Reads rows of the iInventoryCheckOut table over ADO.NET and returns them either as the typed
' table clsDtiInventoryCheckOut or inside the typed data set clsDsiInventoryCheckOut, in a table
' named "iInventoryCheckOut". Every query selects the same fifteen columns in the same order. The
' methods differ only in the WHERE clause and in whether an ORDER BY from GetOrderByClause is
' appended; the WHERE is either absent, on the key column, or built from caller-supplied
' SqlParameter objects using = or LIKE. Each method opens its own connection from
' ApplicationVariables.gConnectionString, fills a new result object and closes the connection, so
' calls share no connection or result. Failures other than a thread abort are rethrown as
' ApplicationException, carrying the method name and the original exception as the inner
' exception.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework


Partial Friend NotInheritable Class clsDbiInventoryCheckOut
    '- Database interface for the table.

#Region "- Select Methods -"


    ''' <summary>
    ''' Returns the row whose key equals lngInventoryCheckOutID as a typed table. When no row
    ''' matches, Fill adds nothing, so the caller gets an empty table rather than Nothing or an
    ''' exception.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngInventoryCheckOutID As Long) As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' Assigned only inside the Using block. If anything fails first, the Catch rethrows, so
        ' the Return below runs only after the table was created and filled.
        Dim dtiInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' The Try covers building the SQL text as well as running it, so every failure reaches the
        ' caller through the ApplicationException below.
        Try

            ' This column list is repeated word for word in every method of this file and matches
            ' mastrOrderByColumns. Adding or renaming a column means editing each copy, so that
            ' every method keeps returning the same shape.
            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]" & _
            " WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

            ' The connection lives only for this call. The Using block disposes it, which also
            ' closes it when an exception skips the explicit Close below.
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Opened before the adapter runs. SqlDataAdapter.Fill leaves an already open
                ' connection open; given a closed one, it would open and close it itself.
                sqlConnection.Open()

                ' The command and adapter are each disposed by their own Using block before the
                ' connection is closed.
                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    ' The key is passed as a parameter and never concatenated into the SQL text.
                    ' AddWithValue infers a bigint parameter from the Long.
                    sqlSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        ' A new table is created on each call, so rows from earlier calls never
                        ' mix into the result.
                        dtiInventoryCheckOut = New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
                        ' Fill matches the result columns to the typed table's columns by name and
                        ' returns the number of rows added, which is ignored here.
                        sdaAdapter.Fill(dtiInventoryCheckOut)
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                ' Closes the connection before the Using block ends; disposal would also close it,
                ' so an early exit still releases it.
                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped in the
            ' ApplicationException below, which would hide its type from callers that test for it.
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dtiInventoryCheckOut

    End Function ' GetDataTable


    ''' <summary>
    ''' Same key lookup as GetDataTable, with an ORDER BY built by GetOrderByClause from strOrderBy.
    ''' Because the WHERE keeps only rows with that key value, the ordering affects only rows that
    ''' share it.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryCheckOutID As Long) As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        Dim dtiInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        Try

            ' The result of GetOrderByClause is spliced into the SQL text, not bound as a
            ' parameter. It must form a valid ORDER BY expression, or execution fails and surfaces
            ' as the ApplicationException below.
            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]" & _
            " WHERE [InventoryCheckOutID] = @InventoryCheckOutID" & _
            " ORDER BY " & GetOrderByClause(strOrderBy)

            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    sqlSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dtiInventoryCheckOut = New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
                        sdaAdapter.Fill(dtiInventoryCheckOut)
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dtiInventoryCheckOut

    End Function ' GetDataTableSort


    ''' <summary>
    ''' Loads every row of iInventoryCheckOut into a new typed data set. There is no filter, and the
    ''' row order is not fixed because the SELECT has no ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]"

            ' Same connection lifetime as in GetDataTable: opened here, closed explicitly and
            ' disposed at End Using.
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        ' The table-name argument makes Fill put the rows into the data set's
                        ' "iInventoryCheckOut" table. Without it, the adapter would use the
                        ' default name "Table" and the typed table would stay empty.
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSet


    ''' <summary>
    ''' Returns all rows, as GetDataSet does, sorted by the clause GetOrderByClause builds from
    ''' strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]" & _
            " ORDER BY " & GetOrderByClause(strOrderBy)

            ' Opened per call and released at End Using, as in the other methods.
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSetSort


    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            ' Collects one condition string per parameter, in the order the parameters were
            ' passed.
            Dim strWhere As New List(Of String)()
            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]"
            Dim sqlParam As SqlParameter

            ' A Nothing entry in aspParams throws when ParameterName is read, and that exception
            ' comes back wrapped by the outer Catch.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    ' Names without '@' are rejected before any SQL is built, because each name
                    ' serves both as the placeholder and, once trimmed, as the column. This
                    ' exception is also caught below and wrapped, so the caller finds it as the
                    ' inner exception of a second ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name, so "@InventoryCheckOutNote"
                    ' gives the column "[InventoryCheckOutNote]". The name goes into the SQL as
                    ' text, so it must be a real column of iInventoryCheckOut or the query fails
                    ' when it runs.
                    strWhere.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next
            ' Skipping the WHERE when the list is empty keeps the SQL valid for a call with no
            ' parameters.
            If strWhere.Count > 0 Then
                ' Joining with " AND " means a row must meet every condition; this method offers
                ' no way to express OR.
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' The connection is opened only after the SQL text is complete, so a rejected
            ' parameter name never opens a connection.
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    ' The caller's SqlParameter objects are attached to this command as they are.
                    ' A SqlParameter can belong to only one parameter collection at a time, so
                    ' each call needs its own parameter instances.
                    sqlSelect.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSet


    ''' <summary>
    ''' Combines the parameter filter of GetDataSet(ParamArray) with the ordering of GetDataSetSort.
    ''' strOrderBy comes first because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strWhere As New List(Of String)()
            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]"
            Dim sqlParam As SqlParameter

            ' Same name check and equality conditions as GetDataSet(ParamArray); an empty
            ' parameter list leaves the query unfiltered but still sorted.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                Else
                    strWhere.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If
            ' The ORDER BY is appended after the optional WHERE, the order SQL requires, and it is
            ' added whether or not any filter was built.
            strSelect &= " ORDER BY " & GetOrderByClause(strOrderBy)

            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    ' The parameters are attached only after the text is final, so each
                    ' placeholder in the WHERE has a matching parameter by name.
                    sqlSelect.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSetSort


    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strWhere As New List(Of String)()
            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]"
            Dim sqlParam As SqlParameter

            For Each sqlParam In aspParams
                ' The '@' check runs first, so a bad name throws whatever type its value has.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                ElseIf TypeOf sqlParam.Value Is String Then
                    ' The test is on the .NET type of Value, not on the parameter's SqlDbType. A
                    ' string-typed parameter whose Value is DBNull.Value or a SqlString therefore
                    ' takes the = branch below.
                    strWhere.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' Numbers, dates, booleans and any other non-String values keep exact
                    ' equality.
                    strWhere.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Opened only after the filter is built, as in the other parameter methods.
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    sqlSelect.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSetLike


    ''' <summary>
    ''' Applies the LIKE filter of GetDataSetLike and then the ORDER BY from GetOrderByClause. The
    ''' WHERE is assembled first so that the ORDER BY can follow it.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strWhere As New List(Of String)()
            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]"
            Dim sqlParam As SqlParameter

            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                ElseIf TypeOf sqlParam.Value Is String Then
                    ' A String value such as "%Shop%" on @InventoryCheckOutSiteName matches any
                    ' site name containing "Shop".
                    strWhere.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sqlParam.ParameterName)
                Else
                    strWhere.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If
            ' Added after the optional WHERE, and present even when no parameters were given.
            strSelect &= " ORDER BY " & GetOrderByClause(strOrderBy)

            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    sqlSelect.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSetLikeSort


    ''' <summary>
    ''' Returns the row with the given key inside a new typed data set instead of a bare table. An
    ''' unknown key leaves the "iInventoryCheckOut" table empty.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngInventoryCheckOutID As Long) As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]" & _
            " WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    sqlSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        ' The rows go into the "iInventoryCheckOut" table of the new data set, as
                        ' in the other data-set methods.
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSet


    ''' <summary>
    ''' Data-set form of GetDataTableSort: a lookup by key with the ORDER BY from GetOrderByClause
    ''' appended.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryCheckOutID As Long) As clsDsiInventoryCheckOut

        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]" & _
            " WHERE [InventoryCheckOutID] = @InventoryCheckOutID" & _
            " ORDER BY " & GetOrderByClause(strOrderBy)

            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    ' Bound as a bigint parameter, as in GetDataTable.
                    sqlSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetDataSetSort


    '-----------------------------------------------------------------------
    ' Records
    '-----------------------------------------------------------------------

    Friend Shared Function GetRecord(ByVal lngInventoryCheckOutID As Long) As clsDsiInventoryCheckOut

        ' GetRecord runs the same key lookup as GetDataSet(Long) and returns a new data set.
        ' Callers read the row from its "iInventoryCheckOut" table and must allow for that table
        ' being empty.
        Dim dsiInventoryCheckOut As clsDsiInventoryCheckOut

        Try

            Dim strSelect As String = "SELECT [InventoryCheckOutID], " & _
            "[InventoryItemTrackingID], " & _
            "[InventoryCheckOutDate], " & _
            "[InventoryCheckOutSiteName], " & _
            "[InventoryCheckOutLocationName], " & _
            "[InventoryCheckOutQuantity], " & _
            "[InventoryCheckOutNote], " & _
            "[InventoryCheckOutFirstName], " & _
            "[InventoryCheckOutLastName], " & _
            "[InventoryCheckOutJobNo], " & _
            "[InventoryCheckOutDueDate], " & _
            "[InventoryCheckOutUserName], " & _
            "[InventoryCheckOutIsReturn], " & _
            "[InventoryCheckOutReturnDate], " & _
            "[InventoryCheckOutIsRemain] " & _
            "FROM [iInventoryCheckOut]" & _
            " WHERE [InventoryCheckOutID] = @InventoryCheckOutID"
            'using sqlConnection as all sqlCommands below for better performance: http://msdn.microsoft.com/en-us/library/85kdyd5k(v=vs.80).aspx
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sqlConnection.Open()

                Using sqlSelect As New SqlCommand(strSelect, sqlConnection)
                    sqlSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)
                    Using sdaAdapter As New SqlDataAdapter(sqlSelect)
                        dsiInventoryCheckOut = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
                    End Using ' sdaAdapter
                End Using ' sqlSelect

                sqlConnection.Close()

            End Using ' sqlConnection

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Rethrow as ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetRecord: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

        Return dsiInventoryCheckOut

    End Function ' GetRecord


    ''' <summary>
    ''' Holds the fifteen column names in the same order as every SELECT in this file. Because the
    ''' field is ReadOnly, the array reference cannot be replaced, but code inside the class can
    ''' still assign its elements.
    ''' </summary>
    Private Shared ReadOnly mastrOrderByColumns As String() = {"InventoryCheckOutID", _
        "InventoryItemTrackingID", _
        "InventoryCheckOutDate", _
        "InventoryCheckOutSiteName", _
        "InventoryCheckOutLocationName", _
        "InventoryCheckOutQuantity", _
        "InventoryCheckOutNote", _
        "InventoryCheckOutFirstName", _
        "InventoryCheckOutLastName", _
        "InventoryCheckOutJobNo", _
        "InventoryCheckOutDueDate", _
        "InventoryCheckOutUserName", _
        "InventoryCheckOutIsReturn", _
        "InventoryCheckOutReturnDate", _
        "InventoryCheckOutIsRemain"}


#End Region

End Class ' clsDbiInventoryCheckOut
