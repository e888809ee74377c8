' Reads rows of the iItemPrice table on a connection and transaction the caller supplies, and
' returns them in a clsDtiItemPrice data table or a clsDsiItemPrice data set. Every method builds
' one SELECT of the same twelve columns. Some filter by a single ItemPriceID, some build a WHERE
' clause from SqlParameter names, and some add an ORDER BY string that must first pass
' CheckOrderBy. Filter values travel only as SqlParameters; column names from parameter names and
' the checked ORDER BY text are the only caller text put into the SQL. Any failure other than a
' thread abort, including the methods' own validation errors, reaches the caller as an
' ApplicationException that names the table and carries the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiItemPrice

#Region " Methods Manually Written By Coder "

    ''' <summary>
    ''' Filters on any columns whose names match the parameter names without their '@', joining all
    ''' terms with AND. A string value is compared with LIKE, so the caller's value supplies any %
    ''' or _ wildcards; other values are compared with =. With no parameters the query returns the
    ''' whole table. If the connection has a pending local transaction, stTransaction must be that
    ''' transaction, and the read then sees its uncommitted changes.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDtiItemPrice
        ' Purpose:  Returns a data table containing values matching a specific WHERE clause.

        Try
            ' Form the WHERE clause (if any) and append the needed SqlParameter objects.
            Dim aWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String
            ' The same column list appears in every SELECT string in this file, so adding or
            ' renaming a column means changing each of them together.
            strSql = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]"
            ' Each parameter name doubles as the column name: "@ItemID" becomes "[ItemID]".
            ' Trim("@"c) strips '@' from both ends of the name, not just the front.
            For Each spParam In aspParams
                ' The name must start with '@' because the same text is used as the SQL
                ' placeholder. This throw happens inside the Try, so the caller receives it
                ' wrapped by the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice rests on the value's runtime type. For example, @ItemID = 42L gives
                ' "[ItemID] = @ItemID", while @ItemID = "1%" gives "[ItemID] LIKE @ItemID".
                If TypeOf spParam.Value Is String Then
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            ' The WHERE keyword is added only when there is at least one term. Two parameters give
            ' " WHERE [ItemID] = @ItemID AND [ItemPriceEffective] = @ItemPriceEffective".
            If aWhere.Count > 0 Then
                strSql &= " WHERE " & Join(aWhere.ToArray(), " AND ")
            End If

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are attached to this command. A
                ' SqlParameter can belong to only one SqlParameterCollection, so callers pass new
                ' parameter objects for each call.
                cmSql.Parameters.AddRange(aspParams)
                Using daSql As New SqlDataAdapter(cmSql)
                    ' Assigning to the function name sets the return value. The table is created
                    ' before Fill, so a query that matches nothing returns an empty table, not
                    ' Nothing.
                    GetDataTableLike = New clsDtiItemPrice
                    ' Fill runs the SELECT inside stTransaction and adds one row per result row.
                    daSql.Fill(GetDataTableLike)
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged so it is never wrapped in the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' Wraps every other error, including the '@' check and ORDER BY validation failures,
            ' and keeps the original as InnerException.
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' This is the same as GetDataTableLike with a sort added. strOrderBy comes first because a
    ''' ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDtiItemPrice
        ' Purpose:  Returns a data table containing values matching a specific WHERE clause.

        Try
            ' Form the WHERE clause (if any) and append the needed SqlParameter objects.
            Dim aWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String
            strSql = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            If aWhere.Count > 0 Then
                strSql &= " WHERE " & Join(aWhere.ToArray(), " AND ")
            End If
            ' ORDER BY has to follow the WHERE clause. CheckOrderBy throws on anything other than
            ' column names with an optional ASC or DESC, and that throw is wrapped by this
            ' method's Catch.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSql, scConnection, stTransaction)
                ' Only the filter values are parameters; the sort text is already part of strSql.
                cmSql.Parameters.AddRange(aspParams)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataTableLikeSort = New clsDtiItemPrice
                    daSql.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Looks up rows by ItemPriceID using a fixed WHERE clause. If no row matches, the result is an
    ''' empty table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngItemPriceID As Long) _
            As clsDtiItemPrice
        ' Purpose:  Returns a data table containing the record matching the specified
        '           arguments.

        Try
            ' Form SQL to execute.
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice] " & _
                "WHERE [ItemPriceID] = @ItemPriceID"

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers SqlDbType.BigInt from the Long argument.
                cmSql.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataTable = New clsDtiItemPrice
                    ' The returned table contains only the rows whose ItemPriceID equals
                    ' lngItemPriceID.
                    daSql.Fill(GetDataTable)
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same lookup as GetDataTable, with the caller's ORDER BY appended after the fixed WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngItemPriceID As Long) _
            As clsDtiItemPrice
        ' Purpose:  Returns a data table containing the record matching the specified
        '           arguments.

        Try
            ' Form SQL to execute.
            Dim strSQL As String
            ' CheckOrderBy runs while this string is being built, so invalid sort text throws
            ' before any command is created.
            strSQL = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice] " & _
                "WHERE [ItemPriceID] = @ItemPriceID" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                cmSql.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataTableSort = New clsDtiItemPrice
                    daSql.Fill(GetDataTableSort)
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row with no filter and no parameters.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing all records from the table.

        Try
            ' SELECT all records from the table.
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            ' Execute the SELECT statement and return the results.
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataSet = New clsDsiItemPrice
                    ' Passing "iItemPrice" makes Fill load the rows into the data set's table of
                    ' that name rather than a default-named table.
                    daSql.Fill(GetDataSet, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row, sorted by the validated strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing all records from the table.

        Try
            ' SELECT all records from the table.
            Dim strSQL As String
            ' Without a WHERE clause, ORDER BY follows FROM directly.
            strSQL = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute the SELECT statement and return the results.
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataSetSort = New clsDsiItemPrice
                    daSql.Fill(GetDataSetSort, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Equality-only counterpart of GetDataSetLike. Every value, strings included, is compared with
    ''' =, so a value of "1%" matches only that literal text.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing values matching a specific WHERE clause.

        Try
            ' Form the WHERE clause (if any) and append the needed SqlParameter objects.
            Dim aWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String
            strSql = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]"
            ' Each parameter still needs the leading '@'; the failure is wrapped by the Catch
            ' below.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' @ItemID = 7 gives "[ItemID] = @ItemID" whatever the value's type.
                aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            If aWhere.Count > 0 Then
                strSql &= " WHERE " & Join(aWhere.ToArray(), " AND ")
            End If

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSql, scConnection, stTransaction)
                ' Every parameter in aspParams is bound to the command, matching the placeholders
                ' added to the WHERE clause.
                cmSql.Parameters.AddRange(aspParams)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataSet = New clsDsiItemPrice
                    daSql.Fill(GetDataSet, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Equality filter as in the GetDataSet overload above, plus a validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing values matching a specific WHERE clause.

        Try
            ' Form the WHERE clause (if any) and append the needed SqlParameter objects.
            Dim aWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String
            strSql = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Strings are compared with = here, unlike the Like methods.
                aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            If aWhere.Count > 0 Then
                strSql &= " WHERE " & Join(aWhere.ToArray(), " AND ")
            End If
            ' The sort is appended after the optional WHERE clause, so the statement is SELECT ...
            ' FROM ... [WHERE ...] ORDER BY ....
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSql, scConnection, stTransaction)
                cmSql.Parameters.AddRange(aspParams)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataSetSort = New clsDsiItemPrice
                    daSql.Fill(GetDataSetSort, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same WHERE rules as GetDataTableLike: LIKE for string values and = for all others, joined
    ''' with AND. The rows go into the "iItemPrice" table of a new data set.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing values matching a specific WHERE clause.

        Try
            ' Form the WHERE clause (if any) and append the needed SqlParameter objects.
            Dim aWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String
            strSql = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only the value's type decides LIKE or =; the column's type in the database plays
                ' no part.
                If TypeOf spParam.Value Is String Then
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            ' With no parameters the whole table is returned.
            If aWhere.Count > 0 Then
                strSql &= " WHERE " & Join(aWhere.ToArray(), " AND ")
            End If

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSql, scConnection, stTransaction)
                cmSql.Parameters.AddRange(aspParams)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataSetLike = New clsDsiItemPrice
                    daSql.Fill(GetDataSetLike, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE/= filter of GetDataSetLike with a sort checked by CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing values matching a specific WHERE clause.

        Try
            ' Form the WHERE clause (if any) and append the needed SqlParameter objects.
            Dim aWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String
            strSql = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A string value gets LIKE, any other value gets =.
                If TypeOf spParam.Value Is String Then
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)
                End If
            Next
            If aWhere.Count > 0 Then
                strSql &= " WHERE " & Join(aWhere.ToArray(), " AND ")
            End If
            ' Validated sort text goes after the WHERE clause.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSql, scConnection, stTransaction)
                cmSql.Parameters.AddRange(aspParams)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataSetLikeSort = New clsDsiItemPrice
                    daSql.Fill(GetDataSetLikeSort, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same single-key query as GetDataTable, but the rows are loaded into the "iItemPrice" table
    ''' of a data set.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngItemPriceID As Long) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing the record matching the specified
        '           arguments.

        Try
            ' Form SQL to execute.
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice] " & _
                "WHERE [ItemPriceID] = @ItemPriceID"

            ' Execute the SELECT command and return results.
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The Long id binds as a BigInt parameter.
                cmSql.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetDataSet = New clsDsiItemPrice
                    daSql.Fill(GetDataSet, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query and Fill as the GetDataSet overload that takes an ItemPriceID; only the
    ''' method name in the wrapped error message differs. A missing id yields a data set whose
    ''' "iItemPrice" table has no rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngItemPriceID As Long) As clsDsiItemPrice
        ' Purpose:  Returns a data set containing the record matching the specified
        '           arguments.

        Try
            ' Form SQL to execute.
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[ItemPriceID], " & _
                "[ItemID], " & _
                "[ItemPriceEffectiveDate], " & _
                "[ItemCost], " & _
                "[ItemAverageCost], " & _
                "[ItemSalePrice], " & _
                "[ItemSalePriceLevel1], " & _
                "[ItemSalePriceLevel2], " & _
                "[ItemSalePriceLevel3], " & _
                "[ItemSalePriceLevel4], " & _
                "[ItemSalePriceLevel5], " & _
                "[ItemPriceEffective] " & _
                "FROM [iItemPrice] " & _
                "WHERE [ItemPriceID] = @ItemPriceID"

            ' The command and adapter are disposed when done, but the caller's connection and
            ' transaction stay open for further work.
            Using cmSql As New SqlCommand(strSQL, scConnection, stTransaction)
                cmSql.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                Using daSql As New SqlDataAdapter(cmSql)
                    GetRecord = New clsDsiItemPrice
                    daSql.Fill(GetRecord, "iItemPrice")
                End Using
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetRecord: Error retrieving " & _
                "data from table ""iItemPrice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Guards the ORDER BY text, which is added to the SQL as it stands and cannot be passed as a
    ''' parameter.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Purpose:  Allows only column names with an optional sort direction in an ORDER BY clause.

        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
        ' Each comma-separated term is checked on its own. "ItemID DESC, [ItemCost]" splits into
        ' "ItemID DESC" and " [ItemCost]", and both pass.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' A term passes when it has an optional surrounding space, then a bracketed name or an
            ' identifier starting with a letter or underscore, then any further ".name" parts,
            ' then optional ASC or DESC in any case. "iItemPrice.ItemID asc" passes; "ItemCost +
            ' 1" fails because '+' is not allowed.
            If Not Regex.IsMatch(strTerm, "^\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                ' The whole original string is put in the message, not just the term that failed.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next
        ' The input is returned exactly as given, with its spacing and case kept, once every term
        ' has passed.
        Return strOrderBy

    End Function

#End Region

End Class
