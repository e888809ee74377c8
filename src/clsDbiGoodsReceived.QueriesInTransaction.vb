' Reads rows of the iGoodsReceived table through a caller-supplied SqlConnection and
' SqlTransaction, returning a single typed row, a typed table or a typed dataset. Every query
' selects the same seven columns. The variants differ in how the WHERE clause is built (none, one
' GoodsReceivedID, or one test per supplied SqlParameter) and in whether an ORDER BY is appended.
' Filter columns are named by the parameters themselves, so @ItemID becomes [ItemID], while sort
' text first goes through BuildOrderBy, which rebuilds it from names found in astrOrderByColumns.
' Failures other than thread aborts reach the caller as ApplicationException, with the original
' error kept as InnerException.
Partial Friend NotInheritable Class clsDbiGoodsReceived
    ''' <summary>
    ''' Returns the first row that matches all supplied parameters, or Nothing when none match.
    ''' String-valued parameters are compared with LIKE, so the caller puts any % or _ wildcards
    ''' inside the value; every other value type is compared with =. With no parameters there is no
    ''' WHERE clause, and the first row of the whole table is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriGoodsReceived
        Dim drrReturn As clsDriGoodsReceived = Nothing
        Dim lstWhereParams As Generic.List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String

        Try
            lstWhereParams = New Generic.List(Of String)
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            ' Add where parameters.
            For Each spCurrent In aspParams
                ' Each parameter name doubles as the column name, so the leading @ is needed both
                ' for SQL Server parameter syntax and for deriving the column. A name such as
                ' ItemID without @ is rejected here, before any SQL is sent.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' The choice depends on the runtime type of Value. A parameter whose Value is
                ' Nothing or DBNull is not a String, so it takes the = branch.
                If TypeOf spCurrent.Value Is String Then
                    ' Example: a parameter named @GoodsReceivedNote with Value "%late%" yields
                    ' [GoodsReceivedNote] LIKE @GoodsReceivedNote. Trim removes @ from both ends
                    ' of the name to form the column text.
                    lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' Conditions are joined with AND, so a row must satisfy every parameter. @ItemID and
            ' @PurchaseOrderID together give WHERE [ItemID] = @ItemID AND [PurchaseOrderID] =
            ' @PurchaseOrderID.
            If lstWhereParams.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereParams.ToArray, " AND ")

            ' Passing stTransaction lets the read see changes made earlier in the same
            ' transaction. When a transaction is pending on scConnection, SqlClient requires the
            ' command to carry that transaction.
            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The same parameter objects that named the columns now supply the values for the
                ' @name placeholders. SqlClient binds parameters by name, so their order in the
                ' array does not matter.
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    Using dtiReturn As New clsDtiGoodsReceived
                        ' Fill opens the connection if it is closed and returns it to that state
                        ' afterwards; a connection carrying a transaction is already open.
                        sdaSelect.Fill(dtiReturn)
                        ' Only the first returned row is kept. Without an ORDER BY, the server
                        ' decides which of several matches comes first. The row is cast to the
                        ' typed row class that clsDtiGoodsReceived produces.
                        If dtiReturn.Rows.Count > 0 Then drrReturn = CType(dtiReturn.Rows(0), clsDriGoodsReceived)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is, so it is not wrapped in ApplicationException
            ' like other failures.
            Throw
        Catch ex As Exception
            ' The wrapper keeps the original exception as InnerException, so callers can catch
            ' ApplicationException alone. The parameter-name check above also lands here and is
            ' wrapped a second time.
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return drrReturn

    End Function
    ''' <summary>
    ''' Reads the row whose GoodsReceivedID equals the given value. It returns Nothing when no row
    ''' has that ID, and the first row read if several do.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngGoodsReceivedID As Long) As clsDriGoodsReceived
        Dim drrReturn As clsDriGoodsReceived = Nothing
        Dim strSQL As String

        Try
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived] " & _
              "WHERE [GoodsReceivedID] = @GoodsReceivedID"

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                scmSelect.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    Using dtiReturn As New clsDtiGoodsReceived
                        sdaSelect.Fill(dtiReturn)
                        ' A missing ID leaves drrReturn as Nothing instead of throwing, so callers
                        ' must test the result before using it.
                        If dtiReturn.Rows.Count > 0 Then drrReturn = CType(dtiReturn.Rows(0), clsDriGoodsReceived)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return drrReturn

    End Function
    ''' <summary>
    ''' Returns every row of the table, unfiltered and unsorted. An empty table gives an empty
    ''' clsDtiGoodsReceived, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim strSQL As String

        Try
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    ' The table is created inside the adapter's Using but is not disposed, because
                    ' it is handed to the caller.
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    ''' <summary>
    ''' Unfiltered read sorted by strOrderBy. That argument is a comma-separated list such as
    ''' "ItemID DESC, GoodsReceivedDateTime", which BuildOrderBy checks and rewrites before it is
    ''' appended.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim strSQL As String

        Try
            ' BuildOrderBy runs inside the Try while the text is built. A bad sort column or
            ' direction therefore surfaces as a wrapped ApplicationException before any command is
            ' created.
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived] ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim lstWhereParams As Generic.List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String

        Try
            lstWhereParams = New Generic.List(Of String)
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            ' Add where parameters.
            For Each spCurrent In aspParams
                ' The same @ check as the LIKE variants. Its exception is caught by the Catch
                ' below and rewrapped.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Example: @PurchaseOrderID with Value 12 becomes [PurchaseOrderID] =
                ' @PurchaseOrderID, and the value 12 travels as a parameter rather than as SQL
                ' text.
                lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If lstWhereParams.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereParams.ToArray, " AND ")

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Parameters are added only after the text is complete; every name in the WHERE
                ' clause has a matching entry because both come from the same array.
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    ''' <summary>
    ''' Combines exact-match filtering with sorting. The WHERE clause is appended before ORDER BY
    ''' because T-SQL requires that order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim lstWhereParams As Generic.List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String

        Try
            lstWhereParams = New Generic.List(Of String)
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            ' Add where parameters.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If lstWhereParams.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereParams.ToArray, " AND ")
            ' ORDER BY is always appended, even when there is no WHERE clause. strOrderBy must
            ' therefore name at least one column, and an empty string makes BuildOrderBy throw.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    ''' <summary>
    ''' Returns all rows matching the parameters, with strings compared by LIKE and other values by
    ''' =. Unlike GetDataRowLike, it returns an empty table when nothing matches instead of Nothing.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim lstWhereParams As Generic.List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String

        Try
            lstWhereParams = New Generic.List(Of String)
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            ' Add where parameters.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' A String value of "ABC" with no wildcard still uses LIKE, which then behaves as
                ' an equality test apart from LIKE's own handling of characters such as [ and _.
                If TypeOf spCurrent.Value Is String Then
                    lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            If lstWhereParams.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereParams.ToArray, " AND ")

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    ''' <summary>
    ''' LIKE filtering followed by ORDER BY. Sorting cannot be skipped, so pass GetDataTableLike
    ''' instead when no order is wanted.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim lstWhereParams As Generic.List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String

        Try
            lstWhereParams = New Generic.List(Of String)
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            ' Add where parameters.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                If TypeOf spCurrent.Value Is String Then
                    lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            If lstWhereParams.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereParams.ToArray, " AND ")
            ' Appended after the optional WHERE clause. Example: one string parameter and a sort
            ' of "GoodsReceivedDateTime DESC" give ... WHERE [GoodsReceivedNote] LIKE
            ' @GoodsReceivedNote ORDER BY [GoodsReceivedDateTime] DESC, if that name is in
            ' astrOrderByColumns.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    ''' <summary>
    ''' Table-returning form of GetDataRow: holds the rows whose GoodsReceivedID equals the value,
    ''' and is empty if there are none.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngGoodsReceivedID As Long) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim strSQL As String

        Try
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived] " & _
              "WHERE [GoodsReceivedID] = @GoodsReceivedID"

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmSelect.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    ''' <summary>
    ''' The sort only orders rows that share the single requested GoodsReceivedID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngGoodsReceivedID As Long) As clsDtiGoodsReceived
        Dim dtiReturn As clsDtiGoodsReceived
        Dim strSQL As String

        Try
            ' The ORDER BY follows the fixed WHERE clause directly in one string, so
            ' BuildOrderBy's output must not start with a comma or keyword; it never does.
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived] " & _
              "WHERE [GoodsReceivedID] = @GoodsReceivedID ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmSelect.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiGoodsReceived
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function
    ''' <summary>
    ''' Fills a new typed dataset with every row of the table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiGoodsReceived
        Dim dsiReturn As clsDsiGoodsReceived
        Dim strSQL As String

        Try
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dsiReturn = New clsDsiGoodsReceived
                    ' Filling with a table name targets the DataTable of that name in the dataset
                    ' and adds one if none exists. Code reading the result must use
                    ' "iGoodsReceived" as the table name.
                    sdaSelect.Fill(dsiReturn, "iGoodsReceived")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function
    ''' <summary>
    ''' Dataset form of GetDataTableSort. Sort errors are wrapped with the GetDataSet message
    ''' prefix.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiGoodsReceived
        Dim dsiReturn As clsDsiGoodsReceived
        Dim strSQL As String

        Try
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived] ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dsiReturn = New clsDsiGoodsReceived
                    sdaSelect.Fill(dsiReturn, "iGoodsReceived")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiGoodsReceived
        Dim dsiReturn As clsDsiGoodsReceived
        Dim lstWhereParams As Generic.List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String

        Try
            lstWhereParams = New Generic.List(Of String)
            strSQL = "SELECT " & _
              "[GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " & _
              "FROM [iGoodsReceived]"

            ' Add where parameters.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstWhereParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If lstWhereParams.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereParams.ToArray, " AND ")

            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmSelect)
                    dsiReturn = New clsDsiGoodsReceived
                    ' The rows go into the dataset's "iGoodsReceived" table, the same target as
                    ' the unfiltered GetDataSet.
                    sdaSelect.Fill(dsiReturn, "iGoodsReceived")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Rewrites a caller's sort text into an ORDER BY list of bracketed column names found in
    ''' astrOrderByColumns, each optionally followed by ASC or DESC. Anything else throws
    ''' ApplicationException. Example: "iGoodsReceived.[ItemID] desc, GoodsReceivedQty" becomes
    ''' "[ItemID] DESC, [GoodsReceivedQty]" when both names are in astrOrderByColumns.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim lstTerms As New Generic.List(Of String)

        ' The text is split on commas only. An empty string, a trailing comma or ",," produces an
        ' empty term that fails the part count below. A Nothing argument fails here with
        ' NullReferenceException, which the calling method wraps.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate words. RemoveEmptyEntries lets "ItemID
            ' DESC", or a line break between name and direction, count as exactly two parts.
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' One part is a bare column and two parts are a column plus direction. Three or more
            ' words, such as "ItemID DESC NULLS", reject the whole expression.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strName As String = astrParts(0)
            ' An optional table prefix, bracketed or not, is stripped case-insensitively. A prefix
            ' naming any other table stays on and then fails the column lookup.
            If strName.StartsWith("[iGoodsReceived].", StringComparison.OrdinalIgnoreCase) Then
                strName = strName.Substring("[iGoodsReceived].".Length)
            ElseIf strName.StartsWith("iGoodsReceived.", StringComparison.OrdinalIgnoreCase) Then
                strName = strName.Substring("iGoodsReceived.".Length)
            End If
            ' Surrounding brackets are removed so that [ItemID] and ItemID look up the same way.
            ' "[]" becomes an empty name, which fails the lookup.
            If strName.Length >= 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then strName = strName.Substring(1, strName.Length - 2)

            Dim strLookup As String = strName
            ' The lookup ignores case, but the spelling stored in astrOrderByColumns is what goes
            ' into the SQL. Array.Find returns Nothing when no element matches.
            Dim strColumn As String = Array.Find(astrOrderByColumns, Function(s) String.Equals(s, strLookup, StringComparison.OrdinalIgnoreCase))
            ' The error quotes the term as the caller wrote it, prefix and brackets included.
            If strColumn Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrParts(0))

            ' With no direction word the suffix stays empty, and SQL Server sorts that column in
            ' ascending order by default.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                ' The direction is written back in upper case, so "desc" becomes " DESC" with its
                ' leading space.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If

            ' Only the looked-up column name and a fixed direction keyword are placed in the SQL
            ' text; nothing else from strOrderBy is copied through.
            lstTerms.Add("[" & strColumn & "]" & strDirection)
        Next

        ' Terms keep their input order, so the first term is the primary sort key and later terms
        ' only break ties.
        Return Join(lstTerms.ToArray, ", ")

    End Function

End Class
