' Reads rows of the iItemPrice table into typed containers: a data set (clsDsiItemPrice), a table
' (clsDtiItemPrice) or a single row (clsDriItemPrice). The data-set methods open and close their
' own connection from ApplicationVariables.gConnectionString. The row and table methods run on a
' connection that the caller supplies and keeps. Filters come either from one ItemPriceID bound as
' @ItemPriceID or from caller-built SqlParameters whose names become column names in a WHERE
' clause joined by AND. Every method rethrows ThreadAbortException unchanged and wraps any other
' failure in an ApplicationException that names the table and keeps the original as
' InnerException.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiItemPrice

#Region " Public Methods "

#Region " GetDataSet "

    Friend Shared Function GetDataSet(ByVal lngItemPriceID As Long) As clsDsiItemPrice

        Dim dsDataSet As clsDsiItemPrice

        Try

            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' AddWithValue infers the SQL type from the .NET Long, so the key is sent as
                    ' bigint.
                    scCommand.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsDataSet = New clsDsiItemPrice
                        ' Giving the source table name "iItemPrice" makes Fill load into the data
                        ' set's table of that name rather than into a new default "Table".
                        sdaAdapter.Fill(dsDataSet, "iItemPrice")
                    End Using
                End Using
                ' The Using block still disposes the connection if Fill throws before this Close
                ' is reached.
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is, so that a thread abort is not reported as a data error by the
            ' wrapper below.
            Throw

        Catch ex As Exception
            ' Connection, SQL and fill errors all become one ApplicationException carrying the
            ' method name and the original message, with ex kept as InnerException.
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        ' Reached only after a successful Fill, so dsDataSet is always assigned at this point.
        Return dsDataSet

    End Function

    ''' <summary>
    ''' Runs the same single-key query as GetDataSet with a caller-given ORDER BY appended. Column
    ''' lists in ORDER BY cannot be bound as parameters, so strOrderBy is concatenated into the SQL
    ''' text and screened by the pattern below first.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngItemPriceID As Long) As clsDsiItemPrice

        Dim dsDataSet As clsDsiItemPrice

        Try

            ' Accepts one or more comma-separated terms, each made of letters, digits,
            ' underscores, dots and square brackets, optionally followed by whitespace and ASC or
            ' DESC in any case, with whitespace allowed around the whole list. "[ItemCost] desc,
            ' ItemID" passes. "ItemCost; ItemID", "ItemCost DOWN" and an empty string fail. A
            ' Nothing value makes Regex.IsMatch throw, and that is wrapped like any other error.
            If Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' This ArgumentException is caught by the general handler below, so the caller
                ' receives it wrapped in an ApplicationException.
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If

            ' The WHERE filter still applies, so the sort only orders the rows that share this
            ' ItemPriceID.
            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsDataSet = New clsDsiItemPrice
                        sdaAdapter.Fill(dsDataSet, "iItemPrice")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return dsDataSet

    End Function

#End Region

#Region " GetRecord "

    Friend Shared Function GetRecord(ByVal lngItemPriceID As Long) As clsDsiItemPrice

        Dim dsDataSet As clsDsiItemPrice

        Try

            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsDataSet = New clsDsiItemPrice
                        sdaAdapter.Fill(dsDataSet, "iItemPrice")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetRecord: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Builds an equality filter from the parameters themselves, taking each parameter name without
    ''' its @ as a column name, so every parameter must be named after a column of iItemPrice. With
    ''' no arguments, no WHERE is added and every row of the table is returned.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemPrice

        Dim dsDataSet As clsDsiItemPrice

        Try

            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            For Each spParam As SqlParameter In aspParams
                ' A name without a leading @ is refused before any SQL is built, because the same
                ' name must serve both as the placeholder and, once stripped, as the column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes @ from both ends, so "@ItemID" yields "[ItemID] = @ItemID".
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If (lstWhere.Count > 0) Then
                ' Two parameters @ItemID and @ItemCost give " WHERE [ItemID] = @ItemID AND
                ' [ItemCost] = @ItemCost".
                strSql = strSql & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' The caller's SqlParameter objects are attached directly and supply both the
                    ' value and the type for the placeholders written above.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsDataSet = New clsDsiItemPrice
                        sdaAdapter.Fill(dsDataSet, "iItemPrice")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetRecord: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Works like GetRecord, except that a parameter whose Value is a String is compared with LIKE.
    ''' The caller therefore puts any % or _ wildcards into the value itself. Other values still use
    ''' equality.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemPrice

        Dim dsDataSet As clsDsiItemPrice

        Try

            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on SqlDbType, so a
                ' string-typed parameter holding DBNull gets "=". A Value of "1%" on @ItemID
                ' yields "[ItemID] LIKE @ItemID", while a Value of 5 yields "[ItemID] = @ItemID".
                If (TypeOf spParam.Value Is String) Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstWhere.Count > 0) Then
                strSql = strSql & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsDataSet = New clsDsiItemPrice
                        sdaAdapter.Fill(dsDataSet, "iItemPrice")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetRecord: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return dsDataSet

    End Function

#End Region

#Region " GetDataRow "

    ''' <summary>
    ''' Reads the whole table on the caller's connection and returns its first row, or Nothing when
    ''' the table is empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriItemPrice

        Dim driItemPrice As clsDriItemPrice = Nothing

        Try

            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' There is no Open or Close here. SqlDataAdapter.Fill opens a closed connection and
            ' closes it again afterwards, and leaves an already open one open, so the caller keeps
            ' control of the connection's state.
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtiItemPrice
                        sdaAdapter.Fill(dtDataTable)
                        If (dtDataTable.Rows.Count > 0) Then
                            ' The cast depends on the typed table creating its rows as
                            ' clsDriItemPrice.
                            driItemPrice = DirectCast(dtDataTable.Rows(0), clsDriItemPrice)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return driItemPrice

    End Function

    ''' <summary>
    ''' Builds its equality filter exactly as GetRecord's ParamArray overload does, but runs on the
    ''' caller's connection and returns only the first matching row, or Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriItemPrice

        Dim driItemPrice As clsDriItemPrice = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If (lstWhere.Count > 0) Then
                strSql = strSql & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtiItemPrice
                        sdaAdapter.Fill(dtDataTable)
                        If (dtDataTable.Rows.Count > 0) Then
                            driItemPrice = DirectCast(dtDataTable.Rows(0), clsDriItemPrice)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return driItemPrice

    End Function

    ''' <summary>
    ''' The row-returning counterpart of GetRecordLike: string values use LIKE, other values use
    ''' equality, and the result is the first match or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriItemPrice

        Dim driItemPrice As clsDriItemPrice = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If (TypeOf spParam.Value Is String) Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstWhere.Count > 0) Then
                strSql = strSql & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtiItemPrice
                        sdaAdapter.Fill(dtDataTable)
                        If (dtDataTable.Rows.Count > 0) Then
                            driItemPrice = DirectCast(dtDataTable.Rows(0), clsDriItemPrice)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return driItemPrice

    End Function

    ''' <summary>
    ''' Returns the first row whose ItemPriceID equals the argument, or Nothing when there is none,
    ''' and leaves the opening and closing of the supplied connection to Fill and the caller.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngItemPriceID As Long) As clsDriItemPrice

        Dim driItemPrice As clsDriItemPrice = Nothing

        Try

            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID"

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtiItemPrice
                        sdaAdapter.Fill(dtDataTable)
                        If (dtDataTable.Rows.Count > 0) Then
                            driItemPrice = DirectCast(dtDataTable.Rows(0), clsDriItemPrice)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        Return driItemPrice

    End Function

#End Region

#Region " GetDataTable "

    ''' <summary>
    ''' Fills and returns a new typed table holding every row of iItemPrice. The result is an empty
    ''' table, not Nothing, when there are no rows.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiItemPrice

        Try

            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtiItemPrice
                    sdaAdapter.Fill(dtDataTable)
                    ' Returning inside the Using blocks disposes the command and adapter on the
                    ' way out. The table is not in a Using, so it stays usable by the caller.
                    Return dtDataTable

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table sorted by strOrderBy, which must pass the same pattern as in
    ''' GetDataSetSort. Here the sort expression comes before the connection in the argument list.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiItemPrice

        Try

            ' A rejected or Nothing expression reaches the caller as an ApplicationException from
            ' the general handler below.
            If Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice] ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtiItemPrice
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table with an equality filter built the same way as in GetRecord, on the
    ''' caller's connection. Zero parameters return every row.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemPrice

        Try

            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If (lstWhere.Count > 0) Then
                strSql = strSql & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtiItemPrice
                    sdaAdapter.Fill(dtDataTable)
                    ' An empty typed table is returned when no row satisfies all the conditions.
                    Return dtDataTable

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#End Region

End Class
