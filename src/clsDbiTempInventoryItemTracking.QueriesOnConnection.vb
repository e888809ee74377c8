Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

#Region "DRI"

    '''<summary>
    '''Gets a populated data row based on the field values passed
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="aspParams" type="params System.Data.SqlClient.SqlParameter[]">
    '''    <para>
    '''        An array of SqlParameters containing the criteria for the value(s) to match in forming the SELECT statement.
    '''    </para>
    '''</param>
    '''<remarks>
    '''Returns the first row matching the criteria passed.
    '''</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriTempInventoryItemTracking

        ' Returns Nothing when no row matches. An empty parameter list builds no WHERE clause, so
        ' the first row of the whole table is returned.
        Dim drReturn As clsDriTempInventoryItemTracking = Nothing

        Try
            Dim alWhereClauses As New List(Of String)

            ' Every query in this class selects this same column list, so all methods fill the
            ' same shape of table.
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spThis As SqlParameter
            For Each spThis In aspParams
                ' The column name is taken from the parameter name, so each parameter must be
                ' named after a column with one leading '@'. This exception is caught by the
                ' general catch below and rewrapped with the table's error message.
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                Else
                    ' Only String values get LIKE, so any % or _ wildcards go in the value itself.
                    ' Numbers, dates and booleans stay exact matches. A Nothing or DBNull value
                    ' takes the '=' branch, and "= NULL" matches no row under the default
                    ' ANSI_NULLS setting.
                    If TypeOf spThis.Value Is String Then
                        ' Trim('@'c) strips '@' from both ends of the name. For example,
                        ' "@InventoryItemTrackingID" becomes "[InventoryItemTrackingID] LIKE
                        ' @InventoryItemTrackingID".
                        alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                    Else
                        alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                    End If
                End If
            Next

            If alWhereClauses.Count > 0 Then
                ' Criteria are joined with AND, so a row must meet every one. Two parameters give
                ' "WHERE [a] LIKE @a AND [b] = @b".
                strSQL &= " WHERE " & Join(alWhereClauses.ToArray, " AND ")
            End If

            ' The Using blocks dispose the command and adapter but leave scConnection as it was.
            ' The caller owns opening and closing it.
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                ' These parameters become part of this command's collection. ADO.NET lets a
                ' SqlParameter belong to only one collection, so callers pass new SqlParameter
                ' objects on each call rather than reusing them.
                scmdThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    Using dtiThis As New clsDtiTempInventoryItemTracking
                        sdaThis.Fill(dtiThis)
                        ' No ORDER BY is sent, so which matching row comes first is up to the
                        ' server.
                        If dtiThis.Rows.Count > 0 Then
                            ' we must cast here.
                            drReturn = CType(dtiThis.Rows(0), clsDriTempInventoryItemTracking)
                        End If
                    End Using
                End Using
            End Using

        Catch expThis As ThreadAbortException

            ' This catch sits before the general one so a thread abort is rethrown as it is
            ' instead of being wrapped.
            Throw

        Catch expThis As Exception

            ' The original exception is kept as InnerException and its message is appended, so the
            ' SQL error text reaches the caller.
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return drReturn

    End Function 'GetDataRowLike

    '''<summary>
    '''Gets a populated data row based on the argument passed
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="lngTempInventoryItemTrackingID" type="Long">
    '''    <para>
    '''        Long containing the value to match on in forming the WHERE clause of the SELECT statement.
    '''    </para>
    '''</param>
    '''<remarks>
    '''Returns a single row (clsDriTempInventoryItemTracking object).
    '''</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngTempInventoryItemTrackingID As Long) As clsDriTempInventoryItemTracking

        ' Returns Nothing when no row has this id.
        Dim drReturn As clsDriTempInventoryItemTracking = Nothing

        Try
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                ' A Long value is sent as a bigint parameter.
                scmdThis.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    Using dtiThis As New clsDtiTempInventoryItemTracking
                        sdaThis.Fill(dtiThis)
                        If dtiThis.Rows.Count > 0 Then
                            ' we must cast here.
                            drReturn = CType(dtiThis.Rows(0), clsDriTempInventoryItemTracking)
                        End If
                    End Using
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return drReturn

    End Function 'GetDataRow

#End Region 'DRI

#Region "DTI"


    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing all data rows
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            ' Fill works on a fresh table, so a query with no rows gives an empty table, never
            ' Nothing.
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTable


    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing all data rows, ordered by the argument
    '''</summary>
    '''<param name="strOrderBy" type="String">
    '''    <para>
    '''        A String containing the column(s)/order to sort by.
    '''    </para>
    '''</param>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            ' ORDER BY cannot take a SQL parameter, so the sort text is spliced into the
            ' statement. Checking it first limits it to column names with ASC or DESC. A rejected
            ' or Nothing sort text stops the method before any call to the server.
            CheckOrderBy(strOrderBy)
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] ORDER BY " & strOrderBy
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTableSort


    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing the data rows that match the criteria specified
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="aspParams" type="params System.Data.SqlClient.SqlParameter[]">
    '''    <para>
    '''        An array of SqlParameters containing the criteria for the value(s) used in forming the SELECT statement.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            Dim alWhereClauses As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spThis As SqlParameter
            For Each spThis In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                Else
                    ' Unlike the Like methods, string values are matched with '=' here too, so %
                    ' and _ in a value are taken literally.
                    alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next

            If alWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhereClauses.ToArray, " AND ")
            End If

            Using scmdThis As New SqlCommand(strSQL, scConnection)
                scmdThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTable



    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing the data rows that match the criteria specified, ordered by the argument passed
    '''</summary>
    '''<param name="strOrderBy" type="String">
    '''    <para>
    '''        A String containing the column(s)/order to sort by.
    '''    </para>
    '''</param>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="aspParams" type="params System.Data.SqlClient.SqlParameter[]">
    '''    <para>
    '''        An array of SqlParameters containing the criteria for the value(s) used in forming the SELECT statement.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            Dim alWhereClauses As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spThis As SqlParameter
            For Each spThis In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                Else
                    alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next

            If alWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhereClauses.ToArray, " AND ")
            End If

            ' The sort text is checked only after the WHERE clause is built, so a parameter name
            ' without '@' is reported ahead of a bad sort expression.
            CheckOrderBy(strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                scmdThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTableSort


    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing the data rows that match the criteria specified
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="aspParams" type="params System.Data.SqlClient.SqlParameter[]">
    '''    <para>
    '''        An array of SqlParameters containing the criteria for the value(s) to match in forming the SELECT statement.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            Dim alWhereClauses As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spThis As SqlParameter
            For Each spThis In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                Else
                    ' String values use LIKE and all other values use '=', the same rule as
                    ' GetDataRowLike.
                    If TypeOf spThis.Value Is String Then
                        alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                    Else
                        alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                    End If
                End If
            Next

            If alWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhereClauses.ToArray, " AND ")
            End If

            Using scmdThis As New SqlCommand(strSQL, scConnection)
                scmdThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTableLike


    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing the data rows that match the criteria specified, ordered by the argument passed
    '''</summary>
    '''<param name="strOrderBy" type="String">
    '''    <para>
    '''        A String containing the column(s)/order to sort by.
    '''    </para>
    '''</param>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="aspParams" type="params System.Data.SqlClient.SqlParameter[]">
    '''    <para>
    '''        An array of SqlParameters containing the criteria for the value(s) to match in forming the SELECT statement.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            Dim alWhereClauses As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spThis As SqlParameter
            For Each spThis In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                Else
                    If TypeOf spThis.Value Is String Then
                        alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                    Else
                        alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                    End If
                End If
            Next

            If alWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhereClauses.ToArray, " AND ")
            End If

            ' The sort text is checked after the criteria loop, so a parameter name without '@' is
            ' reported first.
            CheckOrderBy(strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                scmdThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTableLikeSort


    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing the data rows that match the argument passed
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="lngTempInventoryItemTrackingID" type="Long">
    '''    <para>
    '''        Long containing the value to match on in forming the WHERE clause of the SELECT statement.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngTempInventoryItemTrackingID As Long) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                ' An id with no row gives an empty table here, while GetDataRow returns Nothing
                ' for the same case.
                scmdThis.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTable


    '''<summary>
    '''Gets a DtiTempInventoryItemTracking containing the data rows that match the argument passed, ordered by the argument passed
    '''</summary>
    '''<param name="strOrderBy" type="String">
    '''    <para>
    '''        A String containing the column(s)/order to sort by.
    '''    </para>
    '''</param>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="lngTempInventoryItemTrackingID" type="Long">
    '''    <para>
    '''        Long containing the value to match on in forming the WHERE clause of the SELECT statement.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngTempInventoryItemTrackingID As Long) As clsDtiTempInventoryItemTracking

        Dim dtReturn As clsDtiTempInventoryItemTracking

        Try
            CheckOrderBy(strOrderBy)
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID ORDER BY " & strOrderBy
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                scmdThis.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dtReturn = New clsDtiTempInventoryItemTracking
                    sdaThis.Fill(dtReturn)
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dtReturn

    End Function 'GetDataTableSort

#End Region 'DTI

#Region "DSI"


    '''<summary>
    '''Gets a DsiTempInventoryItemTracking containing all data rows
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiTempInventoryItemTracking

        Dim dsReturn As clsDsiTempInventoryItemTracking

        Try
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dsReturn = New clsDsiTempInventoryItemTracking
                    ' Rows go into the data set's table with this name. If the typed data set
                    ' names its table differently, Fill creates a new table under this name
                    ' instead.
                    sdaThis.Fill(dsReturn, "iTempInventoryItemTracking")
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dsReturn

    End Function 'GetDataSet


    '''<summary>
    '''Gets a DsiTempInventoryItemTracking containing all data rows, ordered by the argument
    '''</summary>
    '''<param name="strOrderBy" type="String">
    '''    <para>
    '''        A String containing the column(s)/order to sort by.
    '''    </para>
    '''</param>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiTempInventoryItemTracking

        Dim dsReturn As clsDsiTempInventoryItemTracking

        Try
            CheckOrderBy(strOrderBy)
            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] ORDER BY " & strOrderBy
            Using scmdThis As New SqlCommand(strSQL, scConnection)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dsReturn = New clsDsiTempInventoryItemTracking
                    sdaThis.Fill(dsReturn, "iTempInventoryItemTracking")
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dsReturn

    End Function 'GetDataSetSort


    '''<summary>
    '''Gets a DsiTempInventoryItemTracking containing the data rows that match the criteria specified
    '''</summary>
    '''<param name="scConnection" type="System.Data.SqlClient.SqlConnection">
    '''    <para>
    '''        A valid open SqlConnection object.
    '''    </para>
    '''</param>
    '''<param name="aspParams" type="params System.Data.SqlClient.SqlParameter[]">
    '''    <para>
    '''        An array of SqlParameters containing the criteria for the value(s) used in forming the SELECT statement.
    '''    </para>
    '''</param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking

        Dim dsReturn As clsDsiTempInventoryItemTracking

        Try
            Dim alWhereClauses As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spThis As SqlParameter
            For Each spThis In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                Else
                    ' String values are compared with '=' here as well, so the data set variant
                    ' does no pattern matching.
                    alWhereClauses.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next

            If alWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhereClauses.ToArray, " AND ")
            End If

            Using scmdThis As New SqlCommand(strSQL, scConnection)
                scmdThis.Parameters.AddRange(aspParams)
                Using sdaThis As New SqlDataAdapter(scmdThis)
                    dsReturn = New clsDsiTempInventoryItemTracking
                    sdaThis.Fill(dsReturn, "iTempInventoryItemTracking")
                End Using
            End Using

        Catch expThis As ThreadAbortException

            Throw

        Catch expThis As Exception

            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & expThis.Message, expThis)

        End Try

        Return dsReturn

    End Function 'GetDataSet


#End Region 'DSI

    '''<summary>
    '''Rejects a sort expression that is not a plain list of columns with an optional ASC/DESC.
    '''</summary>
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' Each item is a word with optional brackets, an optional single "prefix." qualifier, and
        ' an optional ASC or DESC in any case, with items separated by commas. For example,
        ' "[InventoryItemTrackingID] DESC, TempInventoryItemTrackingID" passes. A semicolon,
        ' quote, parenthesis or comment marker fails. An empty or blank string also fails, since
        ' at least one word is required.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            ' The calling method's general catch wraps this exception in its own
            ' ApplicationException.
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
    End Sub 'CheckOrderBy

End Class
