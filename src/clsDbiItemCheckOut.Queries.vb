' Reads rows from the iItemCheckOut table and returns them either as a clsDtiItemCheckOut table or
' as a clsDsiItemCheckOut dataset whose table is named "iItemCheckOut". Rows can be fetched by
' ItemCheckOutID, by caller-supplied SqlParameters, or with no filter, and each kind also has a
' sorted variant. Every query method builds its SQL text first, opens a connection from
' ApplicationVariables.gConnectionString, attaches its parameters and fills the result through a
' SqlDataAdapter. Filter methods turn each parameter name into a column name, and the "Like"
' methods compare string values with LIKE. Every sort string passes through GetOrderByClause,
' which accepts only the table's twelve known column names.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemCheckOut


    ' ## GetDataTableLike ########################################################################################
    ''' <summary>
    ''' Returns a datatable filled with any records matching the column value as a single parameter
    ''' </summary>
    ''' <param name="aspParams">List of custom column name and values used as query parameters</param>
    ''' <returns>clsDtiItemCheckOut</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCheckOut
        ' Builds a filtered SELECT from the supplied parameters and fills a new
        ' clsDtiItemCheckOut. String values are matched as LIKE patterns and all other values by
        ' equality, with every condition joined by AND.
        Dim lstrParams As List(Of String)
        Dim lstrSQL As String

        Try
            ' make up the select sql
            lstrParams = New List(Of String)

            ' The same twelve columns, in the same order, are selected by every query method in
            ' this class, so the filled table always has the same shape.
            lstrSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' add the where parameters
            For Each lspParam As SqlParameter In aspParams
                ' Each parameter name does two jobs: it is the placeholder in the SQL text, and
                ' without its '@' it is the column name. A name without the leading '@' is
                ' rejected before any SQL is built.
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                ElseIf TypeOf lspParam.Value Is String Then
                    ' For a string value the condition becomes a LIKE, so the caller supplies any
                    ' wildcards. For example, "@ItemCheckOutNote" with value "%drill%" gives
                    ' "[ItemCheckOutNote] LIKE @ItemCheckOutNote". Trim removes '@' from both ends
                    ' of the name.
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    ' Any value that is not a String gets an equality test. For example, "@ItemID"
                    ' with value 5 gives "[ItemID] = @ItemID".
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next lspParam
            ' With no parameters the list stays empty, no WHERE clause is added, and every row of
            ' the table is returned. Two parameters give "... WHERE [ItemID] = @ItemID AND [LotID]
            ' = @LotID".
            If lstrParams.Count > 0 Then
                lstrSQL &= " WHERE " & Join(lstrParams.ToArray, " AND ")
            End If


            ' The connection is opened before Fill, so the adapter uses it as it stands and does
            ' not open or close it itself.
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(lstrSQL, cnConnection)
                    ' The placeholders in the text were built from these same parameter names, so
                    ' every placeholder has a matching parameter.
                    cmCommand.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        ' The function name serves as the return variable. If Fill throws, the
                        ' Catch below raises an exception, so no half-filled table reaches the
                        ' caller.
                        GetDataTableLike = New clsDtiItemCheckOut
                        daDataAdapter.Fill(GetDataTableLike)
                    End Using ' daDataAdapter
                End Using ' cmCommand
                ' This Close runs only when Fill succeeds. The Using block still disposes the
                ' connection if an exception leaves early.
                cnConnection.Close()
            End Using ' cnConnection


        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped into the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the table name, keeping the original exception
            ' as InnerException.
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns a datatable filled with any records matching the column value sorted as supplied by the parameter.
    ''' </summary>
    ''' <param name="strOrderBy">The sort string for the data</param>
    ''' <param name="aspParams">List of custom column name and values used as query parameters</param>
    ''' <returns>clsDtiItemCheckOut sorted</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCheckOut
        ' Same filter building as GetDataTableLike, with an ORDER BY clause appended after the
        ' WHERE clause. The sort string is checked by GetOrderByClause inside this Try, so a bad
        ' sort string also comes back wrapped in an ApplicationException.
        Dim lstrParams As List(Of String)
        Dim lstrSQL As String

        Try
            ' make up the select sql
            lstrParams = New List(Of String)

            lstrSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' add the where parameters
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                ElseIf TypeOf lspParam.Value Is String Then
                    ' String values become LIKE conditions, exactly as in GetDataTableLike.
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next lspParam
            If lstrParams.Count > 0 Then
                lstrSQL &= " WHERE " & Join(lstrParams.ToArray, " AND ")
            End If

            ' add the sort
            lstrSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            ' The text now ends in a validated ORDER BY clause, so an invalid sort string has
            ' already thrown before any connection is opened.
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(lstrSQL, cnConnection)
                    cmCommand.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        GetDataTableLikeSort = New clsDtiItemCheckOut
                        daDataAdapter.Fill(GetDataTableLikeSort)
                    End Using ' daDataAdapter
                End Using ' cmCommand
                cnConnection.Close()
            End Using ' cnConnection


        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ' ## GetDataTable #############################################################################################
    ''' <summary>
    ''' Returns a datatable filled with all the records matching the primary get parameters
    ''' </summary>
    ''' <param name="lngItemCheckOutID">Row ID of this item check out</param>
    ''' <returns>clsDtiItemCheckOut</returns>
    Friend Shared Function GetDataTable( _
        ByVal lngItemCheckOutID As Long _
        ) As clsDtiItemCheckOut

        ' Fetches the rows whose ItemCheckOutID equals the argument. When no row matches, Fill
        ' leaves the table empty and no error is raised.
        Dim strSQL As String

        Try

            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]" & _
                " WHERE [ItemCheckOutID] = @ItemCheckOutID"

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()

                Using cmCommand As New SqlCommand(strSQL, cnConnection)

                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' bigint.
                    cmCommand.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)

                    Using daDataAdapter As New SqlDataAdapter(cmCommand)

                        GetDataTable = New clsDtiItemCheckOut
                        daDataAdapter.Fill(GetDataTable)

                    End Using ' daDataAdapter

                End Using ' cmCommand

                cnConnection.Close()

            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

        End Try

    End Function
    ''' <summary>
    ''' Returns a datatable filled with all the records matching the primary get parameters sorted as supplied by the parameter.
    ''' </summary>
    ''' <param name="strOrderBy">The sort string for the data</param>
    ''' <param name="lngItemCheckOutID">Row ID of this item check out</param>
    ''' <returns>clsDtiItemCheckOut sorted</returns>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal lngItemCheckOutID As Long _
        ) As clsDtiItemCheckOut

        ' Same key lookup as GetDataTable, with the caller's sort validated and appended.
        Dim strSQL As String

        Try

            ' The ORDER BY is built while the string is being composed, so GetOrderByClause runs
            ' before the connection opens.
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]" & _
                " WHERE [ItemCheckOutID] = @ItemCheckOutID" & _
                " ORDER BY " & GetOrderByClause(strOrderBy)

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()

                Using cmCommand As New SqlCommand(strSQL, cnConnection)

                    cmCommand.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)

                    Using daDataAdapter As New SqlDataAdapter(cmCommand)

                        GetDataTableSort = New clsDtiItemCheckOut
                        daDataAdapter.Fill(GetDataTableSort)

                    End Using ' daDataAdapter

                End Using ' cmCommand

                cnConnection.Close()

            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

        End Try

    End Function


    ' ## GetDataSet ###############################################################################################
    ''' <summary>
    ''' Returns a dataset of all the records in the table.
    ''' </summary>
    ''' <returns>clsDsiItemCheckOut</returns>
    Friend Shared Function GetDataSet() As clsDsiItemCheckOut

        ' Fetches every row of the table, unfiltered and unsorted, into a new dataset. A call with
        ' no arguments binds to this overload rather than to the ParamArray overload.
        Dim strSQL As String

        Try
            ' build the sql command
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' get the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' get the data
                cnConnection.Open()
                Using cmCommand As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        GetDataSet = New clsDsiItemCheckOut
                        ' Fill adds the rows to the dataset table named "iItemCheckOut", creating
                        ' that table if the dataset lacks it.
                        daDataAdapter.Fill(GetDataSet, "iItemCheckOut")
                    End Using ' daDataAdapter
                End Using ' cmCommand
                cnConnection.Close()
            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns a dataset of all the records in the table sorted as per the parameter.
    ''' </summary>
    ''' <param name="strOrderBy">The sort string for the data</param>
    ''' <returns>clsDsiItemCheckOut sorted</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiItemCheckOut

        ' Fetches every row, ordered by the validated sort string. A null or empty sort string
        ' throws and is wrapped by the Catch below.
        Dim strSQL As String

        Try
            ' build the sql command
            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]" & _
                " ORDER BY " & GetOrderByClause(strOrderBy)
            ' get the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' get the data
                cnConnection.Open()
                Using cmCommand As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        GetDataSetSort = New clsDsiItemCheckOut
                        daDataAdapter.Fill(GetDataSetSort, "iItemCheckOut")
                    End Using ' daDataAdapter
                End Using ' cmCommand
                cnConnection.Close()
            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ' ## GetDataSet ###############################################################################################
    ''' <summary>
    ''' Returns a dataset of all the records in the table matching the parameter criteria.
    ''' </summary>
    ''' <param name="aspParams">List of custom column name and values used as query parameters</param>
    ''' <returns>clsDsiItemCheckOut</returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCheckOut

        ' Filters by the supplied parameters, but unlike the Like methods every condition is an
        ' equality test, strings included.
        Dim lstrParams As List(Of String)
        Dim lstrSQL As String

        Try

            ' make up the select sql
            lstrParams = New List(Of String)

            lstrSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' add the parameters
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                ' A string value is compared with "=" here. For example,
                ' "@ItemCheckOutSerialNumber" with "A1%" matches only the literal text "A1%", not
                ' a pattern.
                lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next lspParam
            If lstrParams.Count > 0 Then
                lstrSQL &= " WHERE " & Join(lstrParams.ToArray, " AND ")
            End If

            ' get the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(lstrSQL, cnConnection)
                    cmCommand.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        GetDataSet = New clsDsiItemCheckOut
                        daDataAdapter.Fill(GetDataSet, "iItemCheckOut")
                    End Using ' daDataAdapter
                End Using ' cmCommand
                cnConnection.Close()
            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns a dataset of all the records in the table matching the parameter criteria sorted as required.
    ''' </summary>
    ''' <param name="strOrderBy">The sort string for the data</param>
    ''' <param name="aspParams">List of custom column name and values used as query parameters</param>
    ''' <returns>clsDsiItemCheckOut sorted</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCheckOut

        ' Equality filter as in the ParamArray GetDataSet, followed by the validated ORDER BY.
        Dim lstrParams As List(Of String)
        Dim lstrSQL As String

        Try

            ' make up the select sql
            lstrParams = New List(Of String)

            lstrSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' add the parameters
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                End If
                lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next lspParam
            If lstrParams.Count > 0 Then
                lstrSQL &= " WHERE " & Join(lstrParams.ToArray, " AND ")
            End If

            ' add the sort
            lstrSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            ' get the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(lstrSQL, cnConnection)
                    cmCommand.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        GetDataSetSort = New clsDsiItemCheckOut
                        daDataAdapter.Fill(GetDataSetSort, "iItemCheckOut")
                    End Using ' daDataAdapter
                End Using ' cmCommand
                cnConnection.Close()
            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ' ## GetDataSetLike ###########################################################################################
    ''' <summary>
    ''' Returns a dataset of all the records in the table matching the parameter criteria
    ''' </summary>
    ''' <param name="aspParams">List of custom column name and values used as query parameters</param>
    ''' <returns>clsDsiItemCheckOut</returns>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCheckOut

        ' Dataset version of GetDataTableLike: strings use LIKE and other values use "=". The
        ' result lands in the "iItemCheckOut" table of a new dataset.
        Dim lstrParams As List(Of String)
        Dim lstrSQL As String

        Try
            ' make up the select sql
            lstrParams = New List(Of String)

            lstrSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' add the where parameters
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                ElseIf TypeOf lspParam.Value Is String Then
                    ' Only a value whose runtime type is String takes the LIKE branch. A value
                    ' that merely holds digits, such as the Integer 7, takes the equality branch.
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next lspParam
            If lstrParams.Count > 0 Then
                lstrSQL &= " WHERE " & Join(lstrParams.ToArray, " AND ")
            End If

            ' get the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(lstrSQL, cnConnection)
                    cmCommand.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        GetDataSetLike = New clsDsiItemCheckOut
                        daDataAdapter.Fill(GetDataSetLike, "iItemCheckOut")
                    End Using ' daDataAdapter
                End Using ' cmCommand
                cnConnection.Close()
            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns a dataset of all the records in the table matching the parameter criteria sorted as per the request.
    ''' </summary>
    ''' <param name="strOrderBy">The sort string for the data</param>
    ''' <param name="aspParams">List of custom column name and values used as query parameters</param>
    ''' <returns>clsDsiItemCheckOut sorted</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCheckOut

        ' Dataset version of GetDataTableLikeSort: LIKE or equality filter, AND-joined, then the
        ' validated ORDER BY.
        Dim lstrParams As List(Of String)
        Dim lstrSQL As String

        Try
            ' make up the select sql
            lstrParams = New List(Of String)

            lstrSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            ' add the where parameters
            For Each lspParam As SqlParameter In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                ElseIf TypeOf lspParam.Value Is String Then
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrParams.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next lspParam
            If lstrParams.Count > 0 Then
                lstrSQL &= " WHERE " & Join(lstrParams.ToArray, " AND ")
            End If

            ' add the sort
            lstrSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            ' get the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(lstrSQL, cnConnection)
                    cmCommand.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)
                        GetDataSetLikeSort = New clsDsiItemCheckOut
                        daDataAdapter.Fill(GetDataSetLikeSort, "iItemCheckOut")
                    End Using ' daDataAdapter
                End Using ' cmCommand
                cnConnection.Close()
            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ' ## GetDataSet ###############################################################################################
    ''' <summary>
    ''' Returns a record for the given primary key as a dataset
    ''' </summary>
    ''' <param name="lngItemCheckOutID">Row ID of this item check out</param>
    ''' <returns>clsDsiItemCheckOut</returns>
    Friend Shared Function GetDataSet(ByVal lngItemCheckOutID As Long) As clsDsiItemCheckOut

        ' Key lookup returning a dataset. When no row matches, the dataset still holds an empty
        ' "iItemCheckOut" table.
        Dim strSQL As String

        Try

            strSQL = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime]," & _
                " [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]" & _
                " WHERE [ItemCheckOutID] = @ItemCheckOutID"

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                cnConnection.Open()

                Using cmCommand As New SqlCommand(strSQL, cnConnection)

                    cmCommand.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)

                    Using daDataAdapter As New SqlDataAdapter(cmCommand)

                        GetDataSet = New clsDsiItemCheckOut
                        ' Filling by table name keeps the result shaped like the other dataset
                        ' methods, so callers can read Tables("iItemCheckOut") in every case.
                        daDataAdapter.Fill(GetDataSet, "iItemCheckOut")

                    End Using ' daDataAdapter

                End Using ' cmCommand

                cnConnection.Close()

            End Using ' cnConnection

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns the sort string rebuilt from the table's column names and sort directions.
    ''' </summary>
    ''' <param name="strOrderBy">The sort string for the data</param>
    ''' <returns>Sort string for the ORDER BY clause</returns>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' The whitelist of sortable columns. Only these twelve names, in this exact casing, can
        ' appear in the returned clause.
        Dim lastrColumns() As String = {"ItemCheckOutID", "ItemID", "ItemCheckOutDateTime", "ItemCheckOutNote", _
            "ItemCheckOutSerialNumber", "PalletID", "LotID", "ContactID", "JobID", "ItemCheckOutIsReturned", _
            "ItemCheckOutReturnDateTime", "LocationID"}
        Dim lstrTerms As New List(Of String)

        ' A null or empty sort string is rejected, because the callers always append " ORDER BY "
        ' and would otherwise send an incomplete statement.
        If String.IsNullOrEmpty(strOrderBy) Then
            Throw New ArgumentException("Sort string is empty.", "strOrderBy")
        End If
        ' Each comma-separated part is one sort term. A trailing comma, as in "ItemID,", leaves an
        ' empty term that fails the check below.
        For Each lstrTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks, with empty entries removed, leaves a name
            ' and an optional direction. " LotID  desc " gives {"LotID", "desc"}.
            Dim lastrParts() As String = lstrTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' More than two words, such as "ItemID DESC X", or none at all, rejects the whole
            ' string.
            If lastrParts.Length = 0 OrElse lastrParts.Length > 2 Then
                Throw New ArgumentException("Invalid sort term: " & lstrTerm, "strOrderBy")
            End If
            Dim lstrName As String = lastrParts(0)
            ' Table qualifiers are stripped case-insensitively, tried in order.
            ' "iItemCheckOut.[itemid]" skips the first prefix, matches the second, and becomes
            ' "[itemid]".
            For Each lstrPrefix As String In New String() {"[iItemCheckOut].", "iItemCheckOut."}
                If lstrName.StartsWith(lstrPrefix, StringComparison.OrdinalIgnoreCase) Then
                    lstrName = lstrName.Substring(lstrPrefix.Length)
                End If
            Next lstrPrefix
            ' One pair of surrounding brackets is removed, so "[itemid]" becomes "itemid". A bare
            ' "[]" is left as it is and then fails the lookup.
            If lstrName.Length > 2 AndAlso lstrName.StartsWith("[") AndAlso lstrName.EndsWith("]") Then
                lstrName = lstrName.Substring(1, lstrName.Length - 2)
            End If
            ' The name is matched case-insensitively against the whitelist, and the whitelist's
            ' own spelling is kept, so the caller's text never reaches the SQL.
            Dim lstrColumn As String = Nothing
            For Each lstrCandidate As String In lastrColumns
                If String.Equals(lstrCandidate, lstrName, StringComparison.OrdinalIgnoreCase) Then
                    lstrColumn = lstrCandidate
                    Exit For
                End If
            Next lstrCandidate
            ' Any name not in the list throws, and the message quotes the term as the caller wrote
            ' it.
            If lstrColumn Is Nothing Then
                Throw New ArgumentException("Invalid sort column: " & lastrParts(0), "strOrderBy")
            End If
            Dim lstrSortTerm As String = "[" & lstrColumn & "]"
            If lastrParts.Length = 2 Then
                ' The direction is upper-cased, so "desc" is emitted as "DESC". Only ASC or DESC
                ' is accepted, and with no direction the database default applies.
                Dim lstrDirection As String = lastrParts(1).ToUpperInvariant()
                If lstrDirection <> "ASC" AndAlso lstrDirection <> "DESC" Then
                    Throw New ArgumentException("Invalid sort direction: " & lastrParts(1), "strOrderBy")
                End If
                lstrSortTerm &= " " & lstrDirection
            End If
            lstrTerms.Add(lstrSortTerm)
        Next lstrTerm

        ' Terms are rejoined in the caller's order. "iItemCheckOut.[itemid] desc, LotID" yields
        ' "[ItemID] DESC, [LotID]".
        Return Join(lstrTerms.ToArray, ", ")
    End Function

End Class
