' Reads rows of the xCompanies table through a connection and transaction that the caller
' supplies, so every query runs inside whatever transaction the caller holds. Each method builds
' one SELECT over the same fixed column list. It may add a WHERE clause built from the names of
' the caller's SqlParameter objects, or an ORDER BY clause that CheckOrderBy has vetted. It then
' fills a fresh clsDtxCompanies table or clsDsxCompanies dataset, or returns the first
' clsDrxCompanies row. No state is shared between calls. Every failure except ThreadAbortException
' reaches the caller as an ApplicationException whose inner exception is the original error.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

' ----------------------------------------------------------------------------------------------------'
'
'	IMPORTANT !!!
'
' ----------------------------------------------------------------------------------------------------'
'
'	This class, clsDbxCompanies, is not to be edited.
'
'	It is automatically generated from CodeSmith Templates
'	and will be replaced whenever the data access layer is generated.
'
'	If any changes are necessary to the Data Access Layer
'	then make changes to the template and generate the DAL classes.
'
' ----------------------------------------------------------------------------------------------------'
Partial Friend NotInheritable Class clsDbxCompanies

    ' ----------------------------------------------------------------------------------------------------'
    '
    '	Selection Methods
    '
    ' ----------------------------------------------------------------------------------------------------'

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDrxCompanies
    ' ----------------------------------------------------------------------------------------------------'
        Dim drxRow As clsDrxCompanies = Nothing

        ' The Try also covers building the SQL, so the missing-'@' exception thrown in the loop
        ' below is caught by the general Catch. It then reaches the caller wrapped, with the
        ' "Error retrieving data" prefix in front of its own message.
        Try
            ' Holds one "column = placeholder" text per parameter; these are joined with AND into
            ' a single WHERE clause.
            Dim aliConditions As New Generic.List(Of String)
            Dim prmParam As SqlParameter

            Dim strSQL As String = _
                "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]"

            ' Each parameter name serves as both the column name and the placeholder. The name is
            ' not checked against the column list, so an unknown column only fails when SQL Server
            ' runs the query inside Fill.
            For Each prmParam In aspParams
                ' A name without '@' would give a placeholder SQL Server cannot bind, so it is
                ' rejected before any SQL is sent.
                If prmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Trim removes every leading and trailing '@' for the column part, while the
                ' placeholder keeps the full name. For example, "@CompanyCode" gives
                ' "[CompanyCode] = @CompanyCode".
                aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            ' When no parameters are passed, no WHERE clause is added and the query reads the
            ' whole table, of which only the first row is kept.
            If aliConditions.Count > 0 Then
                ' With two parameters, @CompanyCode and @CompanyIsActive, this appends " WHERE
                ' [CompanyCode] = @CompanyCode AND [CompanyIsActive] = @CompanyIsActive".
                strSQL &= " WHERE " & Join(aliConditions.ToArray, " AND ")
            End If

            ' Binding the command to the caller's transaction is needed because SqlClient refuses
            ' a command on a connection that has an open transaction unless that transaction is
            ' given to the command.
            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's own SqlParameter objects go into this command's collection.
                ' SqlClient will not add a parameter that another command's collection already
                ' holds, so callers should build new parameters for each call.
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    Using dtxTable As New clsDtxCompanies
                        sdaDataAdapter.Fill(dtxTable)
                        ' Only the first filled row is returned. The query has no ORDER BY, so
                        ' when several rows match, SQL Server decides which one comes first.
                        If (dtxTable.Rows.Count > 0) Then
                            ' The cast relies on clsDtxCompanies producing clsDrxCompanies rows.
                            ' If it did not, the InvalidCastException would be caught and wrapped
                            ' like any other failure.
                            drxRow = DirectCast(dtxTable.Rows(0), clsDrxCompanies)
                        End If
                    End Using
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that an aborting thread is not
            ' disguised as a data error.
            Throw

        Catch Ex As Exception
            ' The original exception is kept as the inner exception, so its type and stack
            ' survive; only the message gains the method and table prefix.
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataRow: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)

        End Try

        ' Returns Nothing when no row matched, so callers must test for Nothing before reading
        ' columns.
        Return drxRow

    End Function


    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDrxCompanies
    ' ----------------------------------------------------------------------------------------------------'
        Dim drxRow As clsDrxCompanies = Nothing

        ' This works like the parameter-based GetDataRow, except that string values are matched
        ' with LIKE instead of =.
        Try
            Dim aliConditions As New Generic.List(Of String)
            Dim prmParam As SqlParameter

            Dim strSQL As String = _
                "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]"

            ' Every parameter must still start with '@'; a bad name is wrapped by the Catch below
            ' like any other failure.
            For Each prmParam In aspParams
                If prmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Only a String value switches the condition to LIKE, and the caller supplies any
                ' wildcards. A value of "Acme%" on @CompanyName matches names beginning with Acme.
                ' Without wildcards, LIKE behaves much like equality, apart from the pattern
                ' characters _ and [.
                If TypeOf prmParam.Value Is String Then
                    aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    ' Numbers, dates, booleans, DBNull and Nothing all fail the String test, so
                    ' these columns are compared with =.
                    aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            ' With no parameters, no filter is applied and the first row of the whole table comes
            ' back.
            If aliConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(aliConditions.ToArray, " AND ")
            End If

            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The same parameter objects supply both the placeholders named in the WHERE text
                ' and their values.
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    Using dtxTable As New clsDtxCompanies
                        sdaDataAdapter.Fill(dtxTable)
                        If (dtxTable.Rows.Count > 0) Then
                            ' As with GetDataRow, only the first row is kept, and the choice among
                            ' several LIKE matches is left to SQL Server.
                            drxRow = DirectCast(dtxTable.Rows(0), clsDrxCompanies)
                        End If
                    End Using
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException passes through unwrapped.
            Throw

        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataRow: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)

        End Try

        ' Returns Nothing when nothing matched the patterns.
        Return drxRow

    End Function


    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngCompanyID As Int64 _
    ) As clsDrxCompanies
    ' ----------------------------------------------------------------------------------------------------'
        Dim drxRow As clsDrxCompanies = Nothing

        ' Key lookup with a fixed WHERE clause; the caller does not build any parameters.
        Try
            Dim strSQL As String = _
                "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]" & _
                " WHERE [CompanyID] = @CompanyID"
            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Int64 argument, so @CompanyID is sent
                ' as a bigint.
                sccCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    Using dtxTable As New clsDtxCompanies
                        sdaDataAdapter.Fill(dtxTable)
                        If (dtxTable.Rows.Count > 0) Then
                            ' As in the other row getters, the first row is taken; if no row has
                            ' the given CompanyID, the result stays Nothing.
                            drxRow = DirectCast(dtxTable.Rows(0), clsDrxCompanies)
                        End If
                    End Using
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as-is.
            Throw

        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataRow: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)

        End Try

        ' Returns Nothing when the ID is not found.
        Return drxRow

    End Function

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction _
    ) As clsDtxCompanies
        ' Returns a complete listing of values from the table.
    ' ----------------------------------------------------------------------------------------------------'
        Dim dtxResult As clsDtxCompanies
        ' Reads every row with no filter and no ordering, so the row order is whatever SQL Server
        ' returns.
        Try
            Dim strSQL As String = _
            "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]"

            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    ' The table is created inside the adapter block, so a failure in Fill leaves
                    ' no result to return; the Catch throws instead.
                    dtxResult = New clsDtxCompanies
                    sdaDataAdapter.Fill(dtxResult)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException passes through unwrapped.
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataTable: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)
        End Try
        ' On success this is always a new table, which is empty when xCompanies has no rows.
        Return dtxResult
    End Function

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction _
    ) As clsDtxCompanies
        ' Returns a complete listing of values from the table.
    ' ----------------------------------------------------------------------------------------------------'
        Dim dtxResult As clsDtxCompanies
        ' Same full read as GetDataTable, but with a caller-chosen sort.
        Try
            ' The sort text is pasted into the SQL rather than passed as a parameter. CheckOrderBy
            ' returns it unchanged or throws, and its ArgumentException is then caught and wrapped
            ' as an ApplicationException.
            Dim strSQL As String = _
            "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    dtxResult = New clsDtxCompanies
                    ' Rows arrive in the order given by the ORDER BY clause.
                    sdaDataAdapter.Fill(dtxResult)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException passes through unwrapped.
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataTable: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)
        End Try
        ' Returns the filled, sorted table.
        Return dtxResult
    End Function

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtxCompanies
        ' Returns a set of values based on the parameters.
        ' ----------------------------------------------------------------------------------------------------'
        Dim dtxResult As clsDtxCompanies
        ' Filters with equality on every parameter, in the same way as the parameter-based
        ' GetDataRow, but returns all matching rows.
        Try
            Dim aliConditions As New Generic.List(Of String)
            Dim prmParam As SqlParameter

            Dim strSQL As String = _
                "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]"

            For Each prmParam In aspParams
                If prmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Every parameter becomes an equality test, whatever the type of its value.
                aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            ' With no parameters, the whole table is returned.
            If aliConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(aliConditions.ToArray, " AND ")
            End If

            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    dtxResult = New clsDtxCompanies
                    ' Fill adds every matching row; an empty table means nothing matched.
                    sdaDataAdapter.Fill(dtxResult)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataTable: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)
        End Try
        ' Returns the filled table.
        Return dtxResult
    End Function

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtxCompanies
        ' Returns a set of values based on the parameters.
        ' ----------------------------------------------------------------------------------------------------'
        Dim dtxResult As clsDtxCompanies
        ' Equality filter followed by a vetted sort.
        Try
            Dim aliConditions As New Generic.List(Of String)
            Dim prmParam As SqlParameter

            Dim strSQL As String = _
                "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]"

            ' The '@' check and the column-from-name rule are the same as in the unsorted version.
            For Each prmParam In aspParams
                If prmParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            If aliConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(aliConditions.ToArray, " AND ")
            End If
            ' ORDER BY must come after any WHERE clause in SQL, so it is appended only after the
            ' conditions. For example: "... WHERE [CompanyIsActive] = @CompanyIsActive ORDER BY
            ' CompanyName".
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameters are attached after the SQL text is final; only their names appear
                ' in the text.
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    dtxResult = New clsDtxCompanies
                    sdaDataAdapter.Fill(dtxResult)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataTable: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)
        End Try
        ' Returns the filtered, sorted table.
        Return dtxResult
    End Function

   ' ----------------------------------------------------------------------------------------------------'
   Friend Shared Function GetDataTableLike( _
       ByVal scConnection As SqlConnection, _
       ByVal stTransaction As SqlTransaction, _
       ByVal ParamArray aspParams() As SqlParameter _
   ) As clsDtxCompanies
       ' Returns a set of like values based on the parameters.
       ' ----------------------------------------------------------------------------------------------------'
       Dim dtxResult As clsDtxCompanies
       ' Returns every row matching the conditions, using LIKE for string values and = for
       ' everything else.
       Try
           Dim aliConditions As New Generic.List(Of String)
           Dim prmParam As SqlParameter

           Dim strSQL As String = _
               "SELECT " & _
               " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
               " FROM [xCompanies]"

           For Each prmParam In aspParams
               If prmParam.ParameterName.StartsWith("@") = False Then
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
               End If
               ' The type test is made on the parameter's Value, not its SqlDbType, so a string
               ' parameter holding DBNull gets = rather than LIKE.
               If TypeOf prmParam.Value Is String Then
                   aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
               Else
                   aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
               End If
           Next
           ' With no parameters, no filter is applied and every row is returned.
           If aliConditions.Count > 0 Then
               strSQL &= " WHERE " & Join(aliConditions.ToArray, " AND ")
           End If

           Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
               sccCommand.Parameters.AddRange(aspParams)
               Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                   dtxResult = New clsDtxCompanies
                   ' Fill adds all rows that match every condition at once.
                   sdaDataAdapter.Fill(dtxResult)
               End Using
           End Using
       Catch Ex As System.Threading.ThreadAbortException
           Throw
       Catch Ex As Exception
           Throw New ApplicationException( _
               "clsDbxCompanies.GetDataTable: " & _
               "Error retrieving data from table ""xCompanies"": " & _
               Ex.Message, _
               Ex)
       End Try
       ' Returns the filled table.
       Return dtxResult
   End Function

   ' ----------------------------------------------------------------------------------------------------'
   Friend Shared Function GetDataTableLikeSort( _
       ByVal strOrderBy As String, _
       ByVal scConnection As SqlConnection, _
       ByVal stTransaction As SqlTransaction, _
       ByVal ParamArray aspParams() As SqlParameter _
   ) As clsDtxCompanies
       ' Returns a set of like values based on the parameters.
       ' ----------------------------------------------------------------------------------------------------'
       Dim dtxResult As clsDtxCompanies
       ' LIKE filtering as in GetDataTableLike, followed by a vetted sort.
       Try
           Dim aliConditions As New Generic.List(Of String)
           Dim prmParam As SqlParameter

           Dim strSQL As String = _
               "SELECT " & _
               " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
               " FROM [xCompanies]"

           For Each prmParam In aspParams
               If prmParam.ParameterName.StartsWith("@") = False Then
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
               End If
               ' String values become LIKE patterns, and wildcards come from the caller's value.
               If TypeOf prmParam.Value Is String Then
                   aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
               Else
                   aliConditions.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
               End If
           Next
           If aliConditions.Count > 0 Then
               strSQL &= " WHERE " & Join(aliConditions.ToArray, " AND ")
           End If
           ' The ORDER BY is added after the WHERE clause; an invalid sort text throws before any
           ' SQL is sent.
           strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

           Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
               sccCommand.Parameters.AddRange(aspParams)
               Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                   dtxResult = New clsDtxCompanies
                   ' Rows come back filtered and sorted.
                   sdaDataAdapter.Fill(dtxResult)
               End Using
           End Using
       Catch Ex As System.Threading.ThreadAbortException
           Throw
       Catch Ex As Exception
           Throw New ApplicationException( _
               "clsDbxCompanies.GetDataTable: " & _
               "Error retrieving data from table ""xCompanies"": " & _
               Ex.Message, _
               Ex)
       End Try
       ' Returns the table, which is empty if no row matched.
       Return dtxResult
   End Function

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngCompanyID As Int64 _
    ) As clsDtxCompanies
        ' Returns a set of values based on the parameters.
        ' ----------------------------------------------------------------------------------------------------'
        Dim dtxResult As clsDtxCompanies
        ' Returns the rows whose CompanyID equals the given value, as a table rather than a single
        ' row.
        Try
            Dim strSQL As String = _
                "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]" & _
                " WHERE [CompanyID] = @CompanyID"
            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' As in the row version, the Int64 argument makes @CompanyID a bigint parameter.
                sccCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    dtxResult = New clsDtxCompanies
                    sdaDataAdapter.Fill(dtxResult)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException passes through unwrapped.
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataTable: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)
        End Try
        ' Returns the filled table.
        Return dtxResult
    End Function

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngCompanyID As Int64 _
    ) As clsDtxCompanies
        ' Returns a set of values based on the parameters.
        ' ----------------------------------------------------------------------------------------------------'
        Dim dtxResult As clsDtxCompanies
        ' Key lookup with a sort clause; the sort only matters if more than one row carries the
        ' same CompanyID.
        Try
            ' The fixed WHERE clause comes before ORDER BY, and CheckOrderBy vets the sort text
            ' while the string is being built.
            Dim strSQL As String = _
                "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]" & _
                " WHERE [CompanyID] = @CompanyID" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                sccCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    dtxResult = New clsDtxCompanies
                    ' Rows arrive in the requested order.
                    sdaDataAdapter.Fill(dtxResult)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataTable: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)
        End Try
        ' Returns the filled table.
        Return dtxResult
    End Function


    ' ----------------------------------------------------------------------------------------------------'
    '
    '	Serialized DataSet Methods
    '
    ' ----------------------------------------------------------------------------------------------------'

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction _
    ) As clsDsxCompanies
    ' Returns a set of values as serialized DataSet.
    ' ----------------------------------------------------------------------------------------------------'
        Dim dsResult As clsDsxCompanies

        ' Loads the whole table into a new clsDsxCompanies dataset instead of a standalone table.
        Try
            Dim strSQL As String = _
            "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]"

            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    dsResult = New clsDsxCompanies
                    ' Passing "xCompanies" makes Fill load the rows into the dataset table with
                    ' that name, or create one if the dataset has none.
                    sdaDataAdapter.Fill(dsResult, "xCompanies")
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException passes through unwrapped.
            Throw

        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataSet: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)

        End Try

        ' Returns the dataset, whose xCompanies table may be empty.
        Return dsResult

    End Function

    ' ----------------------------------------------------------------------------------------------------'
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction _
    ) As clsDsxCompanies
    ' Returns a set of values as serialized DataSet.
    ' ----------------------------------------------------------------------------------------------------'
        Dim dsResult As clsDsxCompanies

        ' Same as GetDataSet, but the rows are sorted by the vetted ORDER BY text.
        Try
            ' An invalid sort text throws from CheckOrderBy before the command is created, and the
            ' Catch wraps it.
            Dim strSQL As String = _
            "SELECT " & _
                " [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel]" & _
                " FROM [xCompanies]" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sccCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(sccCommand)
                    dsResult = New clsDsxCompanies
                    ' Rows go into the dataset table named xCompanies in the requested order.
                    sdaDataAdapter.Fill(dsResult, "xCompanies")
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            ' ThreadAbortException passes through unwrapped.
            Throw

        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbxCompanies.GetDataSet: " & _
                "Error retrieving data from table ""xCompanies"": " & _
                Ex.Message, _
                Ex)

        End Try

        ' Returns the filled dataset.
        Return dsResult

    End Function

    ' ----------------------------------------------------------------------------------------------------'
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Accepts only a list of column names, each optionally followed by ASC or DESC.
    ' ----------------------------------------------------------------------------------------------------'
        Dim strIdent As String = "(\[[^\[\]]+\]|\w+)"
        ' One sort item is an identifier, optionally followed by a dot and a second identifier,
        ' then optional whitespace and ASC or DESC. An identifier is either a bracketed name with
        ' no brackets inside it, such as [Company Name], or a run of word characters, such as
        ' CompanyName.
        Dim strItem As String = strIdent & "(\." & strIdent & ")?(\s+(ASC|DESC))?"
        ' The whole string must be one or more items separated by commas, with only whitespace
        ' around them. "[CompanyName] DESC, CompanyCode" matches, while "CompanyName; x" fails at
        ' the semicolon and an empty string fails because at least one item is required.
        Dim strPattern As String = "^\s*" & strItem & "(\s*,\s*" & strItem & ")*\s*$"

        ' IgnoreCase lets "asc" and "Desc" pass. A Nothing argument is rejected before
        ' Regex.IsMatch is called.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, strPattern, RegexOptions.IgnoreCase) Then
            Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        End If

        ' The text is returned exactly as given, and the callers insert it straight after ORDER
        ' BY.
        Return strOrderBy

    End Function

End Class
