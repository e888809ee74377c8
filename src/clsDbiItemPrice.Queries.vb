Imports CyrofenInventoryBusinessFramework.clsBusinessFramework

Partial Friend NotInheritable Class clsDbiItemPrice

#Region "Procedures"

#Enable Warning
    ''' <summary>
    ''' Exact-match filter plus sort. Each parameter name, after the "@", must be a listed column,
    ''' and the values are sent as parameters. SqlClient rejects a SqlParameter already held by
    ''' another command's collection, so pass fresh parameter objects on each call.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemPrice

        ' Every step, including the name and order checks, runs inside this Try, so all failures
        ' leave as an ApplicationException with the original as InnerException.
        Try
            'Create a new list
            Dim aslWhere As New System.Collections.Generic.List(Of String)

            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Add each parameter to the select statement
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Check for the leading @
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The name is checked before its first character is cut off; without the "@"
                    ' the column lookup would lose a real letter. This is thrown inside the Try,
                    ' so the caller sees it wrapped in the outer ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the where statement to the list
                Dim strColumn As String = GetItemPriceColumn(spParam.ParameterName.Substring(1))
                ' The placeholder is the parameter name, not the column, so it must match exactly
                ' the name the SqlParameter carries when it is added below. Each parameter adds
                ' one condition.
                aslWhere.Add("[" & strColumn & "] = " & spParam.ParameterName)
            Next

            'Add the where clause to the select statement
            If aslWhere.Count > 0 Then
                ' Conditions are joined with AND. With no parameters there is no WHERE clause and
                ' the whole table is read.
                strSelect += " WHERE " & Join(aslWhere.ToArray, " AND ")
            End If

            'Add the order by clause to the select statement
            strSelect += " ORDER BY " & GetItemPriceOrderBy(strOrderBy)

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddRange(aspParams)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataTableSort = New clsDtiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataTableSort)
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' Rethrown as it is, so a thread abort is not reported as a retrieval error.
            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Works like the exact-match filter, but String values match by pattern. No sort is applied,
    ''' so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemPrice

        Try
            'Create a new list
            Dim aslWhere As New System.Collections.Generic.List(Of String)

            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Add each parameter to the select statement
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Check for the leading @
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the where statement to the list
                Dim strColumn As String = GetItemPriceColumn(spParam.ParameterName.Substring(1))
                ' Only String values are compared with LIKE, so any % or _ in the value acts as a
                ' wildcard, and a value without wildcards behaves as an equality test. Other
                ' values, including DBNull and Nothing, use =.
                If TypeOf spParam.Value Is String Then
                    aslWhere.Add("[" & strColumn & "] LIKE " & spParam.ParameterName)
                Else
                    aslWhere.Add("[" & strColumn & "] = " & spParam.ParameterName)
                End If
            Next

            'Add the where clause to the select statement
            If aslWhere.Count > 0 Then
                strSelect += " WHERE " & Join(aslWhere.ToArray, " AND ")
            End If

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddRange(aspParams)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataTableLike = New clsDtiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataTableLike)
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Pattern filter as in GetDataTableLike, with the sort list checked by GetItemPriceOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemPrice

        Try
            'Create a new list
            Dim aslWhere As New System.Collections.Generic.List(Of String)

            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Add each parameter to the select statement
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Check for the leading @
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the where statement to the list
                Dim strColumn As String = GetItemPriceColumn(spParam.ParameterName.Substring(1))
                If TypeOf spParam.Value Is String Then
                    aslWhere.Add("[" & strColumn & "] LIKE " & spParam.ParameterName)
                Else
                    aslWhere.Add("[" & strColumn & "] = " & spParam.ParameterName)
                End If
            Next

            'Add the where clause to the select statement
            If aslWhere.Count > 0 Then
                strSelect += " WHERE " & Join(aslWhere.ToArray, " AND ")
            End If

            'Add the order by clause to the select statement
            strSelect += " ORDER BY " & GetItemPriceOrderBy(strOrderBy)

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddRange(aspParams)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataTableLikeSort = New clsDtiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataTableLikeSort)
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function


    ''' <summary>
    ''' Reads one key. An ID with no row gives an empty table rather than an error, and the Long
    ''' value is sent as a bigint parameter.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngItemPriceID As Long) As clsDtiItemPrice

        Try
            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID"

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataTable = New clsDtiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataTable)
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' The order string is still validated here, so a bad one fails the call even though the filter
    ''' is a single ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngItemPriceID As Long) As clsDtiItemPrice

        Try
            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID ORDER BY " & GetItemPriceOrderBy(strOrderBy)

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataTableSort = New clsDtiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataTableSort)
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Reads every row. The rows are filled under the table name "iItemPrice", which must match the
    ''' table defined in clsDsiItemPrice for the typed table to receive them.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiItemPrice

        Try
            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataSet = New clsDsiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataSet, "iItemPrice")
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Reads every row without a filter, sorted by the validated order list.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiItemPrice

        Try
            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice] ORDER BY " & GetItemPriceOrderBy(strOrderBy)

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataSetSort = New clsDsiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataSetSort, "iItemPrice")
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match filter into the data set; passing no parameters returns every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemPrice

        Try
            'Create a new list
            Dim aslWhere As New System.Collections.Generic.List(Of String)

            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Add each parameter to the select statement
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Check for the leading @
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the where statement to the list
                Dim strColumn As String = GetItemPriceColumn(spParam.ParameterName.Substring(1))
                aslWhere.Add("[" & strColumn & "] = " & spParam.ParameterName)
            Next

            'Add the where clause to the select statement
            If aslWhere.Count > 0 Then
                strSelect += " WHERE " & Join(aslWhere.ToArray, " AND ")
            End If

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddRange(aspParams)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataSet = New clsDsiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataSet, "iItemPrice")
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match filter with sort into the data set. Parameter names and the order string both go
    ''' through the column list.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemPrice

        Try
            'Create a new list
            Dim aslWhere As New System.Collections.Generic.List(Of String)

            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Add each parameter to the select statement
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Check for the leading @
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the where statement to the list
                Dim strColumn As String = GetItemPriceColumn(spParam.ParameterName.Substring(1))
                aslWhere.Add("[" & strColumn & "] = " & spParam.ParameterName)
            Next

            'Add the where clause to the select statement
            If aslWhere.Count > 0 Then
                strSelect += " WHERE " & Join(aslWhere.ToArray, " AND ")
            End If

            'Add the order by clause to the select statement
            strSelect += " ORDER BY " & GetItemPriceOrderBy(strOrderBy)

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddRange(aspParams)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataSetSort = New clsDsiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataSetSort, "iItemPrice")
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Pattern filter into the data set; only String values use LIKE.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemPrice

        Try
            'Create a new list
            Dim aslWhere As New System.Collections.Generic.List(Of String)

            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Add each parameter to the select statement
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Check for the leading @
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the where statement to the list
                Dim strColumn As String = GetItemPriceColumn(spParam.ParameterName.Substring(1))
                If TypeOf spParam.Value Is String Then
                    aslWhere.Add("[" & strColumn & "] LIKE " & spParam.ParameterName)
                Else
                    aslWhere.Add("[" & strColumn & "] = " & spParam.ParameterName)
                End If
            Next

            'Add the where clause to the select statement
            If aslWhere.Count > 0 Then
                strSelect += " WHERE " & Join(aslWhere.ToArray, " AND ")
            End If

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddRange(aspParams)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataSetLike = New clsDsiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataSetLike, "iItemPrice")
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Pattern filter plus sort into the data set. An invalid order string fails the whole call
    ''' before any connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemPrice

        Try
            'Create a new list
            Dim aslWhere As New System.Collections.Generic.List(Of String)

            'Create the select statement
            Dim strSelect As String = _
                "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], " & _
                "[ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] " & _
                "FROM [iItemPrice]"

            'Add each parameter to the select statement
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Check for the leading @
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the where statement to the list
                Dim strColumn As String = GetItemPriceColumn(spParam.ParameterName.Substring(1))
                If TypeOf spParam.Value Is String Then
                    aslWhere.Add("[" & strColumn & "] LIKE " & spParam.ParameterName)
                Else
                    aslWhere.Add("[" & strColumn & "] = " & spParam.ParameterName)
                End If
            Next

            'Add the where clause to the select statement
            If aslWhere.Count > 0 Then
                strSelect += " WHERE " & Join(aslWhere.ToArray, " AND ")
            End If

            'Add the order by clause to the select statement
            strSelect += " ORDER BY " & GetItemPriceOrderBy(strOrderBy)

            'Create the Sql connection
            Using cnSql As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                cnSql.Open()

                'Create the Sql command
                Using dtcSql As New SqlClient.SqlCommand(strSelect, cnSql)

                    'Add the parameter name
                    dtcSql.Parameters.AddRange(aspParams)

                    'Create the data adapter and data table
                    Using dtaSql As New SqlClient.SqlDataAdapter(dtcSql)

                        'Create the data table
                        GetDataSetLikeSort = New clsDsiItemPrice()

                        'Fill the table from the data adapter
                        dtaSql.Fill(GetDataSetLikeSort, "iItemPrice")
                    End Using
                End Using

                'Close the connection
                cnSql.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch expError As Exception

            'Throw the exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Must list the same columns as the SELECT statements. A column left out here cannot be
    ''' filtered or sorted on, and a name added here but missing from the table fails at the server.
    ''' </summary>
    Private Shared ReadOnly astrItemPriceColumns() As String = { _
        "ItemPriceID", "ItemID", "ItemPriceEffectiveDate", "ItemCost", "ItemAverageCost", "ItemSalePrice", _
        "ItemSalePriceLevel1", "ItemSalePriceLevel2", "ItemSalePriceLevel3", "ItemSalePriceLevel4", "ItemSalePriceLevel5", "ItemPriceEffective"}

    ''' <summary>
    ''' Maps a filter or sort name to the column as spelled in the list, ignoring case, because the
    ''' result is pasted into the SQL text while only values travel as parameters. A name not in the
    ''' list throws, and so does an empty one, such as a parameter named "@" alone.
    ''' </summary>
    Private Shared Function GetItemPriceColumn(ByVal strName As String) As String

        'Find the matching column of the table
        For Each strKnown As String In astrItemPriceColumns
            ' The comparison is ordinal and ignores case, so "itemcost" matches whatever the
            ' current culture is.
            If String.Equals(strKnown, strName, StringComparison.OrdinalIgnoreCase) Then
                ' Returns the list spelling, not the caller's, so the generated SQL always uses
                ' one form of each name.
                Return strKnown
            End If
        Next

        ' Reached only when no listed column matches. Callers catch this and rethrow it wrapped,
        ' so it surfaces as the InnerException.
        Throw New ApplicationException("Unknown column for table ""iItemPrice"": " & strName)
    End Function

    ''' <summary>
    ''' Rebuilds the sort list term by term from listed columns and ASC or DESC only. For example
    ''' "itemcost desc, [ItemID]" becomes "[ItemCost] DESC, [ItemID]". A Nothing argument fails at
    ''' the split and an empty string fails the part count, so every sorted query needs at least one
    ''' valid term.
    ''' </summary>
    Private Shared Function GetItemPriceOrderBy(ByVal strOrderBy As String) As String

        'Rebuild the order by list from known columns and directions
        Dim aslOrder As New System.Collections.Generic.List(Of String)

        ' Each comma starts a new term, so a trailing or doubled comma yields an empty term that
        ' is rejected below.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks, with empty entries removed, lets a term
            ' carry extra whitespace, as in "ItemID   DESC".
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

            ' A term must be a column alone or a column plus one direction; anything longer, such
            ' as "ItemID DESC NULLS", is refused.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If

            Dim strName As String = astrParts(0)
            ' Only one outer pair of brackets is removed, and only around a non-empty name, so
            ' "[]" or "[[ItemID]]" does not resolve to a column and throws.
            If strName.Length > 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
                strName = strName.Substring(1, strName.Length - 2)
            End If

            ' Brackets are added back around the listed spelling, so the output is the same
            ' whether or not the caller bracketed the name.
            Dim strItem As String = "[" & GetItemPriceColumn(strName) & "]"

            If astrParts.Length = 2 Then
                ' Any direction word other than ASC or DESC, compared without case, throws rather
                ' than being passed through.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                    String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' Written in upper case so that "desc" and "Desc" produce the same text.
                    strItem &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
                End If
            End If

            aslOrder.Add(strItem)
        Next

        ' Terms keep the caller's order, so the first term is the primary sort key.
        Return Join(aslOrder.ToArray, ", ")
    End Function

#Enable Warning
#End Region

End Class
