' Reads rows of the iInventoryCheckOut table into typed DataSet, DataTable and DataRow objects for
' the partial clsDbiInventoryCheckOut class. Every method sends the same fifteen-column SELECT
' list. The methods differ only in the WHERE or ORDER BY text they append and in whether the
' command is bound to a caller-supplied SqlTransaction. In the ParamArray overloads each
' SqlParameter's name doubles as a column name, so one object both writes its WHERE condition and
' carries its value. The methods never call Open or Close themselves, and every failure except a
' thread abort leaves as an ApplicationException that wraps the original error.
Option Explicit On
Option Strict On

Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient
Imports System.Text

#Region " DBI Class "

Friend Partial NotInheritable Class clsDbiInventoryCheckOut

#Region " Fill DataSet Methods "

    ''' <summary>
    ''' Returns a clsDsiInventoryCheckOut holding the record whose InventoryCheckOutID equals
    ''' lngInventoryCheckOutID, sorted by strOrderBy. The command carries no transaction, so this
    ''' overload only works on a connection that has no pending local transaction.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryCheckOutID As Long) As clsDsiInventoryCheckOut

        Try
            ' strOrderBy is pasted into the SQL text, so it may contain only letters, digits,
            ' underscores, square brackets, whitespace, commas and dots. "[InventoryCheckOutDate]
            ' DESC, [InventoryCheckOutID]" passes; an empty string, or any text with a quote,
            ' semicolon or parenthesis, fails. The ArgumentException is raised inside the Try, so
            ' the general Catch rewraps it and callers receive an ApplicationException with the
            ' ArgumentException as InnerException.
            If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                Throw New System.ArgumentException("Invalid sort expression.", "strOrderBy")
            End If
            ' The ORDER BY comes after the ID filter, so it only orders the rows that share this
            ' one InventoryCheckOutID.
            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID ORDER BY " & strOrderBy
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection)

                ' AddWithValue infers the SQL type from the Long argument (bigint), and the ID
                ' travels as a parameter value rather than as part of the SQL text.
                scCommand.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Dim dsiData As New clsDsiInventoryCheckOut()
                    ' Fill loads the result into the DataSet table named iInventoryCheckOut. If
                    ' the connection is closed, SqlDataAdapter.Fill opens it for this call and
                    ' closes it again; an open connection is left open. No matching row gives an
                    ' empty table, not an error.
                    sdaAdapter.Fill(dsiData, "iInventoryCheckOut")
                    Return dsiData

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged so that it is not wrapped as an
            ' ApplicationException like the errors below.
            Throw

        Catch excError As Exception

            ' Any other failure, including server errors and the rejected sort text, gets the
            ' method label and table name in its message, and the original is kept as
            ' InnerException.
            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Same ID lookup as GetDataSetSort but without ORDER BY, so the row order is whatever the
    ''' server returns.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryCheckOutID As Long) As clsDsiInventoryCheckOut

        Try
            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    ' The adapter and command are disposed when their Using blocks end, but the
                    ' DataSet is returned undisposed and belongs to the caller.
                    Dim dsiData As New clsDsiInventoryCheckOut()
                    sdaAdapter.Fill(dsiData, "iInventoryCheckOut")
                    Return dsiData

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetRecord: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

    End Function

    Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryCheckOut

        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            For Each spParam In aspParams
                ' The same name serves as the SQL placeholder and, once trimmed, as the column
                ' name, so a name without a leading '@' is rejected before any SQL is built or
                ' sent.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@"c) strips '@' from both ends, so "@InventoryCheckOutNote" becomes the
                ' bracketed column [InventoryCheckOutNote]. The value itself stays in the
                ' parameter and never enters the text.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                ' Join from Microsoft.VisualBasic links the conditions with " AND ", so a row must
                ' satisfy every parameter at once; these methods have no way to express OR.
                strSelectCommand &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection)

                ' AddRange attaches the caller's own SqlParameter objects to this command. ADO.NET
                ' refuses a parameter that is already held by another command's collection, so
                ' callers should build new parameter objects for each call.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Dim dsiData As New clsDsiInventoryCheckOut()
                    sdaAdapter.Fill(dsiData, "iInventoryCheckOut")
                    Return dsiData

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetRecord: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Works like the ParamArray GetRecord, except that string-valued parameters are compared with
    ''' LIKE instead of '='.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryCheckOut

        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a parameter whose Value is a String gets LIKE; numbers, dates, booleans,
                ' DBNull and Nothing all fall through to '='. No wildcards are added here, so the
                ' caller must put them in the value. For example, "Smi%" on
                ' @InventoryCheckOutLastName matches every last name starting with Smi, while
                ' "Smith" behaves like an equality test.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSelectCommand &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Dim dsiData As New clsDsiInventoryCheckOut()
                    sdaAdapter.Fill(dsiData, "iInventoryCheckOut")
                    Return dsiData

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetRecord: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

    End Function

#End Region

#Region " Fill DataRow Methods "

    ''' <summary>
    ''' Runs the unfiltered SELECT inside stTransaction and returns only the first row, or Nothing
    ''' when the table is empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDriInventoryCheckOut

        Dim driObject As clsDriInventoryCheckOut = Nothing

        Try
            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            ' Passing stTransaction binds the command to it. SqlClient requires this binding
            ' whenever the connection has a pending local transaction, and the transaction must
            ' belong to scConnection.
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    ' The rows are loaded into a typed clsDtiInventoryCheckOut so that Rows(0) can
                    ' be cast to clsDriInventoryCheckOut. The table is disposed when its Using
                    ' block ends, and only the row reference is kept.
                    Using dtiTable As New clsDtiInventoryCheckOut()
                        sdaAdapter.Fill(dtiTable)
                        If dtiTable.Rows.Count > 0 Then
                            driObject = CType(dtiTable.Rows(0), clsDriInventoryCheckOut)
                        End If
                    End Using

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

        ' driObject is still Nothing when no row was read, so callers must test for Nothing before
        ' touching its fields.
        Return driObject

    End Function

    ''' <summary>
    ''' Equality-filtered row lookup with the WHERE clause built from parameter names as in
    ''' GetRecord. When several rows match, only the first one read is returned and the rest are
    ''' dropped with the table.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDriInventoryCheckOut

        Dim driObject As clsDriInventoryCheckOut = Nothing

        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A parameter named "@InventoryCheckOutID" yields the same condition as the Long
                ' overload of GetDataRow, but here any column can be matched the same way.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSelectCommand &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Using dtiTable As New clsDtiInventoryCheckOut()
                        sdaAdapter.Fill(dtiTable)
                        If dtiTable.Rows.Count > 0 Then
                            driObject = CType(dtiTable.Rows(0), clsDriInventoryCheckOut)
                        End If
                    End Using

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

        Return driObject

    End Function

    ''' <summary>
    ''' Combines the LIKE rule of GetRecordLike with the first-row result of GetDataRow. A pattern
    ''' such as "%" can match many rows, yet only one of them comes back.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDriInventoryCheckOut

        Dim driObject As clsDriInventoryCheckOut = Nothing

        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSelectCommand &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Using dtiTable As New clsDtiInventoryCheckOut()
                        sdaAdapter.Fill(dtiTable)
                        If dtiTable.Rows.Count > 0 Then
                            driObject = CType(dtiTable.Rows(0), clsDriInventoryCheckOut)
                        End If
                    End Using

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

        Return driObject

    End Function

    ''' <summary>
    ''' Fetches the record with the given InventoryCheckOutID inside stTransaction, so it sees rows
    ''' written earlier in that same transaction. It returns Nothing if the ID is not present.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal lngInventoryCheckOutID As Long) As clsDriInventoryCheckOut

        Dim driObject As clsDriInventoryCheckOut = Nothing

        Try
            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)

                scCommand.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Using dtiTable As New clsDtiInventoryCheckOut()
                        sdaAdapter.Fill(dtiTable)
                        If dtiTable.Rows.Count > 0 Then
                            driObject = CType(dtiTable.Rows(0), clsDriInventoryCheckOut)
                        End If
                    End Using

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

        Return driObject

    End Function

#End Region

#Region " Fill DataTable Methods "

    ''' <summary>
    ''' Loads every row of iInventoryCheckOut into a new typed table inside stTransaction. Unlike in
    ''' GetDataRow, this table is returned rather than disposed, so the caller owns it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDtiInventoryCheckOut

        Try
            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiTable As New clsDtiInventoryCheckOut()
                    ' An empty source table gives an empty clsDtiInventoryCheckOut, never Nothing.
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Transaction-bound counterpart of GetDataSetSort without the ID filter: it returns all rows
    ''' ordered by strOrderBy, which passes the same character check before being concatenated.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDtiInventoryCheckOut

        Try
            If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                Throw New System.ArgumentException("Invalid sort expression.", "strOrderBy")
            End If
            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] ORDER BY " & strOrderBy
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiTable As New clsDtiInventoryCheckOut()
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Returns every row that matches all parameters by equality, with columns taken from the
    ''' parameter names. A name that is not a column of iInventoryCheckOut makes the server reject
    ''' the query, and that error surfaces as the wrapped ApplicationException below.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryCheckOut

        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSelectCommand As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSelectCommand &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

                    Dim dtiTable As New clsDtiInventoryCheckOut()
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable

                End Using

            End Using

        Catch excError As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)

        End Try

    End Function

#End Region

End Class

#End Region
